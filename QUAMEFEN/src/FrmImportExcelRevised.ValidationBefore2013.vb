' Checks an imported spreadsheet, already loaded into a DataSet, before it is saved, and picks its
' rules by the sheet type held in sImpType: deductee masters, deductee transactions, challan
' deposits, salary, allowances and two kinds of salary deductions. Each branch loads its lookup
' tables through ClsDLDataManager once, then walks the sheet rows by index and reports every
' problem through AddGridText together with that index, so each message can be traced to its row.
' Several branches also rewrite cells of the DataSet as they go, and the later save step depends
' on those rewritten values. The shared state gCurrentFinyear, gCurrentQuarter, gCurrentFormCode
' and the org ID in My.Settings decide which rules apply, so all of it must be set before
' ValidateExcelData is called.
Option Compare Text

Imports DataAccessLayer
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient

Partial Public Class FrmImportExcelRevised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Runs the checks for the sheet type in sImpType and adds one entry to dgvError for each
    ''' problem found. It saves nothing itself, and it rewrites some imported cells in place: blanks
    ''' become 0, commas are stripped, and IDs, form codes and dates are filled in. The save step
    ''' then reads those rewritten values. Option Compare Text makes every =, &lt;&gt; and Select
    ''' Case on strings in this file case-insensitive, so the UCase calls do not change the outcome.
    ''' DataTable.Select filters ignore that option and follow the table's own CaseSensitive
    ''' setting. Any exception ends the run through the outer Catch, and the rows after it are left
    ''' unchecked.
    ''' </summary>
    Public Sub ValidateExcelData(DSOrg As System.Data.DataSet, ByRef dgvError As RadGridView)
        ' c is the loop index of every branch and also the row number handed to AddGridText. Each
        ' message therefore carries the zero-based index of the row in the imported table, and in
        ' the Catch c still holds the row that was being checked when the failure happened.
        Dim c As Integer = 0
        Dim flag As Boolean = False

        ' The grid is emptied before any check runs, so a second validation of the same or a
        ' corrected sheet starts from an empty list. Without this, messages from the earlier run
        ' would stay beside the new ones and could no longer be told apart.
        dgvError.Rows.Clear()

        ' Subtotal1 and Subtotal2 are read only in the TRANSACTION branch. There they hold the sum
        ' of the four tax parts and the payment amount of the current row. Both are assigned
        ' afresh for each row before they are compared, so no value carries over from one row to
        ' the next.
        Dim Subtotal1 As Double = 0
        Dim Subtotal2 As Double = 0

        Try

            pbr.Minimum = 0
            ' pbr.Value is set to the row index, so Maximum is the last index, not the row count.
            pbr.Maximum = (DSOrg.Tables(0).Rows.Count - 1)

            ' With Option Compare Text the case labels ignore letter case, so "deductee" or
            ' "Transaction" reach the same branches as the upper-case names. A value that matches
            ' none of the labels runs no checks, and dgvError stays empty, just as it would for a
            ' sheet with no problems at all.
            Select Case sImpType
                Case "DEDUCTEE"
                    ' checkMaxLength runs once, before any row is looked at. DEDUCTEE, Others,
                    ' DEPOSIT, ALLOWANCES and both deduction branches call it, while TRANSACTION
                    ' calls checkMaxLength2 and SALARY calls checkMaxLength1 in its place.
                    checkMaxLength()

                    Dim eObj As New GenricClass.eMailid

                    Dim dtorgPAN As New DataTable
                    ' These are the deductees already saved for the current org. They are used to
                    ' reject a PAN and name that already exist.
                    Dim sqlDetailROrg As String = "select PAN,FirstName from DeducteeMaster where OrgID = '" & My.Settings.gCurrentOrgID & "'"
                    ' The query runs once, before the loop, so every row is compared with the
                    ' deductees as they were saved when validation started. Rows of this same
                    ' sheet are not in dtorgPAN, so this branch does not detect two new rows that
                    ' share a PAN; the Others branch adds a separate grouping step for that.
                    dtorgPAN = DataAccessLayer.ClsDLDataManager.GetTable(sqlDetailROrg, True)
                    Dim objPANDeductee As GenricClass.PANDeductee = New GenricClass.PANDeductee

                    Dim dtFat As New DataTable
                    Dim sqlDetailFat As String = "select order1,text from pickcode where pickcode = 18"
                    dtFat = DataAccessLayer.ClsDLDataManager.GetTable(sqlDetailFat, True)

                    Dim dtState As New DataTable
                    Dim sqlDetailState As String = "select order1,text from pickcode where pickcode = 4"
                    ' The state list is read into memory once. Each row then filters it with
                    ' DataTable.Select, so the row loop makes no further database calls for
                    ' states.
                    dtState = DataAccessLayer.ClsDLDataManager.GetTable(sqlDetailState, True)

                    ' Every rule below runs for each row, and none of them stops at the first
                    ' failure. A single row can collect several messages, for example one for a
                    ' blank name, one for a bad state and one for an invalid PAN.
                    For c = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' Deleted rows are skipped, but pbr still advances for them.
                        If DSOrg.Tables(0).Rows(c).RowState <> DataRowState.Deleted Then
                            ' Trimming first means a name made only of spaces counts as blank. A
                            ' DBNull cell becomes an empty string through ToString and is reported
                            ' the same way.
                            If DSOrg.Tables(0).Rows(c).Item("Name").ToString.Trim = "" Then
                                AddGridText(c, "Name", "Name", "Name cannot be Blank", dgvError)
                            End If
                            ' A blank state is reported here and then again by the list lookup
                            ' below whenever no pickcode 4 entry has empty text, so a row with no
                            ' state can get two state messages.
                            If DSOrg.Tables(0).Rows(c).Item("State").ToString.Trim = "" Then
                                AddGridText(c, "State", "State", "State cannot be Blank", dgvError)
                            End If
                            ' The state must equal the text of an entry in pickcode 4 exactly.
                            If (dtState.Select("text = '" & DSOrg.Tables(0).Rows(c).Item("State") & "'").Length = 0) Then
                                ' The list lookup puts the cell into the filter as typed, without
                                ' trimming. A state typed with a leading or trailing space
                                ' therefore gets this message, even though the blank test above
                                ' trims before it compares.
                                AddGridText(c, "State", "State", "Please check State in Excel sheet You have entered " & DSOrg.Tables(0).Rows(c).Item("State") & ".", dgvError)
                            End If

                            If DSOrg.Tables(0).Rows(c).Item("Gender").ToString.Trim = "" Then
                                AddGridText(c, "Gender", "Gender", "Gender cannot be Blank", dgvError)
                            Else
                                ' After trimming, only MALE or FEMALE is accepted, in any letter
                                ' case.
                                If (DSOrg.Tables(0).Rows(c).Item("Gender").ToString.Trim.ToUpper <> "MALE") And (DSOrg.Tables(0).Rows(c).Item("Gender").ToString.Trim.ToUpper <> "FEMALE") Then
                                    AddGridText(c, "Gender", "Gender", "Please check Gender in Excel sheet You have entered " & DSOrg.Tables(0).Rows(c).Item("Gender") & ".", dgvError)
                                End If
                            End If
                            ' Only the length is tested: 56001 fails and 560001 passes, and the
                            ' characters are not checked.
                            If DSOrg.Tables(0).Rows(c).Item("PinCode").ToString.Trim = "0" Then
                            Else
                                ' The empty Then branch above lets "0" through, and an empty value
                                ' fails the Len > 0 test, so both are accepted. Only a value that
                                ' is present, is not "0" and does not have exactly six characters
                                ' is flagged. For example "5600011" is flagged, while "" and "0"
                                ' pass.
                                If Len(DSOrg.Tables(0).Rows(c).Item("PinCode").ToString.Trim) > 0 And Len(DSOrg.Tables(0).Rows(c).Item("PinCode").ToString.Trim) <> 6 Then
                                    'if it is zero Blank then no need to check this
                                    AddGridText(c, "Pin Code", "PinCode", "Invalid PinCode", dgvError)
                                End If
                            End If


                            If DSOrg.Tables(0).Rows(c).Item("PAN").ToString.Trim = "" Then
                                AddGridText(c, "PAN", "PAN", "PAN cannot be left Blank", dgvError)
                            End If
                            ' In this branch the PAN is upper-cased before the format check but is
                            ' not trimmed. Any spaces around it are passed on to Panformatcheck
                            ' unchanged, while the Others branch trims the value first.
                            If objPANDeductee.Panformatcheck(UCase(DSOrg.Tables(0).Rows(c).Item("PAN").ToString)) = False Then
                                AddGridText(c, "PAN", "PAN", "Invalid PAN", dgvError)
                            End If


                            ' chkDateofBirth is True only when the birth date is present, parses
                            ' and lies before today. It gates the birth-before-joining check
                            ' below.
                            Dim chkDateofBirth As Boolean = False
                            ' IsDate decides first whether the cell can be read as a date at all.
                            ' Only a cell that passes that test is sent through ConvertDateForSQL
                            ' and CDate for the comparison, so text that is not a date never
                            ' reaches CDate and cannot throw there.
                            If DSOrg.Tables(0).Rows(c).Item("DateofBirth").ToString.Trim = "" Then
                                AddGridText(c, "Date of Birth", "DateofBirth", "Date of Birth cannot be Blank", dgvError)
                            Else
                                If IsDate(DSOrg.Tables(0).Rows(c).Item("DateofBirth")) = False Then
                                    AddGridText(c, "Date of Birth", "DateofBirth", "Invalid Date of Birth.", dgvError)
                                Else
                                    ' Today's date is rejected as well as future dates.
                                    If CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c).Item("DateofBirth"))) >= Now.Date Then
                                        AddGridText(c, "Date of Birth", "DateofBirth", "Date of Birth can not be greater than or equal to current date.", dgvError)
                                    Else
                                        chkDateofBirth = True
                                    End If
                                End If
                            End If

                            ' The joining date gets the same three checks as the birth date: it
                            ' must be present, it must parse, and it must lie before today. Only
                            ' after all three pass is its order against the birth date compared.
                            If DSOrg.Tables(0).Rows(c).Item("DateofJoining").ToString.Trim = "" Then
                                AddGridText(c, "Date of Joining", "DateofJoining", "Date of Joining cannot be Blank", dgvError)
                            Else
                                If IsDate(DSOrg.Tables(0).Rows(c).Item("DateofJoining")) = False Then
                                    AddGridText(c, "Date of Joining", "DateofJoining", "Invalid Date of Joining.", dgvError)
                                Else
                                    If CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c).Item("DateofJoining"))) >= Now.Date Then
                                        AddGridText(c, "Date of Joining", "DateofJoining", "Date of Joining can not be greater than or equal to current date.", dgvError)
                                    Else
                                        ' The order is compared only when the birth date itself
                                        ' passed, so one bad birth date produces one message, not
                                        ' two.
                                        If chkDateofBirth = True Then
                                            ' Equal dates are flagged. A birth date and a joining
                                            ' date that are both 01/06/2015 produce the message,
                                            ' while a joining date of 02/06/2015 passes.
                                            If CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c).Item("DateofBirth"))) >= CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c).Item("DateofJoining"))) Then
                                                AddGridText(c, "Date of Joining", "DateofJoining", "Date of Birth can not be greater than or equal to date of joining.", dgvError)
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            ' Only presence is tested here, after trimming. Any non-blank
                            ' designation is accepted, whatever its length or content.
                            If DSOrg.Tables(0).Rows(c).Item("Designation").ToString.Trim = "" Then
                                AddGridText(c, "Designation", "Designation", "Designation cannot be Blank", dgvError)
                            End If


                            ' strPAN is the trimmed PAN and is used only to recognise the three
                            ' placeholder values. The lookup below trims the PAN cell again on its
                            ' own rather than reusing strPAN.
                            Dim strPAN As String = Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("PAN"))))

                            ' The three placeholder values are shared across deductees, so rows
                            ' using them skip the duplicate check.
                            If UCase(strPAN) = "PANNOTAVBL" Or UCase(strPAN) = "PANAPPLIED" Or UCase(strPAN) = "PANINVALID" Then
                                Dim strchkpan As String = ""
                            Else
                                Dim result() As DataRow
                                ' A row is rejected only when both PAN and FirstName match a saved
                                ' deductee. The same PAN under another name passes here.
                                ' Apostrophes in the name are doubled for the filter.
                                result = dtorgPAN.Select("pan='" & DSOrg.Tables(0).Rows(c).Item("pan").ToString.Trim & "' and firstname='" & Replace(DSOrg.Tables(0).Rows(c).Item("Name").ToString, "'", "''") & "'")
                                ' One saved deductee with both the same PAN and the same first
                                ' name is enough to reject the row. The PAN in the filter is
                                ' trimmed, but the name is compared as typed, apart from its
                                ' apostrophes being doubled.
                                If result.Length >= 1 Then
                                    AddGridText(c, "PAN", "PAN", "Deductee Name Already Exists with Same Pan, Name or PAN of Deductee should be diffrent", dgvError)

                                End If
                            End If
                        End If

                        ' The progress bar advances after every index, deleted rows included, so
                        ' on the last row it reaches the Maximum set before the branch began.
                        pbr.Value = c
                    Next
                ' This branch repeats the DEDUCTEE rules for name, state, pin code and PAN, but
                ' leaves out the gender, date and designation checks. In their place it adds a
                ' test that PANs are unique within the sheet, a stricter check against saved PANs
                ' and a lookup of the recipient type.
                Case "Others"
                    checkMaxLength()

                    Dim eObj As New GenricClass.eMailid

                    Dim dtorgPAN As New DataTable
                    Dim objPANDeductee As GenricClass.PANDeductee = New GenricClass.PANDeductee
                    Dim sqlDetailROrg As String = "select PAN,FirstName from DeducteeMaster where OrgID = '" & My.Settings.gCurrentOrgID & "'"
                    ' This is the same list of saved deductees for the current org that DEDUCTEE
                    ' uses. It is read once, so each later PAN check is only an in-memory Select.
                    dtorgPAN = DataAccessLayer.ClsDLDataManager.GetTable(sqlDetailROrg, True)

                    Dim dtFat As New DataTable
                    Dim sqlDetailFat As String = "select order1,text from pickcode where pickcode = 18"
                    ' Unlike in the DEDUCTEE branch, dtFat is used here. The recipient type of
                    ' each row must equal the text of one of its pickcode 18 entries once the AOP
                    ' labels have been mapped.
                    dtFat = DataAccessLayer.ClsDLDataManager.GetTable(sqlDetailFat, True)

                    Dim dtState As New DataTable
                    Dim sqlDetailState As String = "select order1,text from pickcode where pickcode = 4"
                    dtState = DataAccessLayer.ClsDLDataManager.GetTable(sqlDetailState, True)

                    ' Rows are grouped by trimmed, upper-cased PAN. Placeholder values such as
                    ' PANNOTAVBL also form groups, so two rows with the same placeholder are both
                    ' flagged.
                    Dim dtORGEXIST As Object = DSOrg.Tables(0).AsEnumerable().GroupBy(Function(r) New With {Key .PAN = r("PAN").ToString.Trim.ToUpper}).Where(Function(grp) grp.Count > 1).ToList


                    ' dtORGEXIST is declared as Object, so Count, the loop below and row.Key.PAN
                    ' are all resolved at run time through late binding. This works only because
                    ' Option Strict is off for this file.
                    If dtORGEXIST.Count > 0 Then


                        ' Every row carrying a duplicated PAN is flagged, so three rows with one
                        ' PAN produce three messages.
                        For Each row As Object In dtORGEXIST


                            ' For each duplicated PAN the whole sheet is scanned again, so the
                            ' work grows with the number of duplicate groups times the number of
                            ' rows.
                            For c = 0 To DSOrg.Tables(0).Rows.Count - 1
                                If DSOrg.Tables(0).Rows(c).Item("PAN").ToString.ToUpper = row.Key.PAN.ToString.Trim.ToUpper Then
                                    AddGridText(c, "PAN", "PAN", "Same records (Name + Pan) are there multiple times in excel sheet, Kindly Check", dgvError)
                                End If
                            Next
                        Next
                    End If


                    ' The per-row checks begin only after the duplicate scan has finished. All
                    ' duplicate-PAN messages therefore appear first in dgvError, and the messages
                    ' of each row follow in row order.
                    For c = 0 To DSOrg.Tables(0).Rows.Count - 1
                        If DSOrg.Tables(0).Rows(c).RowState <> DataRowState.Deleted Then
                            If DSOrg.Tables(0).Rows(c).Item("Name").ToString.Trim = "" Then
                                AddGridText(c, "Name", "Name", "Name cannot be Blank", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(c).Item("State").ToString.Trim = "" Then
                                AddGridText(c, "State", "State", "State cannot be Blank", dgvError)
                            End If
                            If (dtState.Select("text = '" & DSOrg.Tables(0).Rows(c).Item("State") & "'").Length = 0) Then
                                AddGridText(c, "State", "State", "Please check State in Excel sheet You have entered " & DSOrg.Tables(0).Rows(c).Item("State") & ".", dgvError)
                            End If

                            ' This is the same pin code rule as in DEDUCTEE: "0" and blank pass,
                            ' and any other value must have exactly six characters.
                            If DSOrg.Tables(0).Rows(c).Item("PinCode").ToString.Trim = "0" Then
                            Else
                                If Len(DSOrg.Tables(0).Rows(c).Item("PinCode").ToString.Trim) > 0 And Len(DSOrg.Tables(0).Rows(c).Item("PinCode").ToString.Trim) <> 6 Then
                                    'if it is zero Blank then no need to check this
                                    AddGridText(c, "Pin Code", "PinCode", "Invalid PinCode", dgvError)
                                End If
                            End If

                            If DSOrg.Tables(0).Rows(c).Item("PAN").ToString.Trim = "" Then
                                AddGridText(c, "PAN", "PAN", "PAN cannot be left Blank", dgvError)
                            End If


                            ' Here the PAN is trimmed and upper-cased before the format check.
                            ' Spaces around an otherwise valid PAN do not make it fail.
                            If objPANDeductee.Panformatcheck(UCase(LTrim(RTrim((DSOrg.Tables(0).Rows(c).Item("PAN").ToString))))) = False Then
                                AddGridText(c, "PAN", "PAN", "Invalid PAN", dgvError)
                            End If


                            Dim result() As DataRow

                            If UCase(DSOrg.Tables(0).Rows(c).Item("PAN").ToString) = "PANNOTAVBL" Or UCase(DSOrg.Tables(0).Rows(c).Item("PAN").ToString) = "PANAPPLIED" Or UCase(DSOrg.Tables(0).Rows(c).Item("PAN").ToString) = "PANINVALID" Then


                            Else
                                ' In this case any deductee already saved with the same PAN is
                                ' rejected, whatever the name. A row that also matches by name
                                ' gets the second message below as well.
                                result = dtorgPAN.Select("pan ='" & DSOrg.Tables(0).Rows(c).Item("PAN").ToString & "'")
                                ' Any saved deductee with this PAN is enough to reject the row,
                                ' whatever its name. Two different people can therefore never
                                ' share a PAN through this branch.
                                If result.Length > 0 Then
                                    AddGridText(c, "PAN", "PAN", "Deductee already exists with Same PAN. Deductee should be diffrent. Kindly Check", dgvError)

                                End If

                            End If

                            Dim chkdatefalg1 As Boolean = False
                            Dim strPAN As String = Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("PAN"))))
                            Dim strchkpan As String = ""

                            If UCase(strPAN) = "PANNOTAVBL" Or UCase(strPAN) = "PANAPPLIED" Or UCase(strPAN) = "PANINVALID" Then
                                strchkpan = ""

                            Else
                                Dim result1() As DataRow
                                ' Apostrophes in the name are doubled so that a name containing
                                ' one stays inside the quotes of the filter expression. The PAN is
                                ' inserted as typed.
                                result1 = dtorgPAN.Select("pan='" & DSOrg.Tables(0).Rows(c).Item("pan").ToString & "' and firstname='" & Replace(DSOrg.Tables(0).Rows(c).Item("Name").ToString, "'", "''") & "'")
                                If result1.Length >= 1 Then
                                    AddGridText(c, "PAN", "PAN", "Deductee Name Already Exists with Same Pan, Name or PAN of Deductee should be diffrent", dgvError)
                                End If

                            End If


                            If strchkpan <> "" Then
                                AddGridText(c, "PAN", "PAN", "Deductee Name Already Exists with Same Pan, Name or PAN of Deductee should be diffrent", dgvError)
                            End If

                            ' Only the two AOP labels are rewritten. Every other recipient type is
                            ' looked up exactly as it was typed in the sheet.
                            Dim RecType As Object = DSOrg.Tables(0).Rows(c).Item("RecptType")
                            Select Case RecType
                                ' The spreadsheet labels for AOP recipients are shortened to the
                                ' text stored in pickcode 18 before the lookup.
                                Case "AOP (except consisting companies as members)"
                                    RecType = "AOP (except companies as members)"
                                Case "AOP (consisting companies as members)"
                                    RecType = "AOP (companies as members)"
                            End Select


                            ' The value in the filter must match the stored text in spelling and
                            ' spacing. Only letter case follows the table's CaseSensitive setting.
                            If dtFat.Select("text = '" & RecType & "'").Length = 0 Then
                                ' The message shows the label as typed, not the mapped text.
                                AddGridText(c, "Reciepient Type", "RecptType", "Please check in Excel sheet. You have entered " & DSOrg.Tables(0).Rows(c).Item("RecptType") & ".", dgvError)

                            End If

                        End If

                        pbr.Value = c
                    Next
                ' Transaction rows are checked against the challans already saved for the same
                ' org, year, quarter and form. Section codes must be among their sections, serials
                ' must appear in the second table of DSOrg, and the tax given to each challan may
                ' not exceed its amount. Many cells are also rewritten in place, and DeducteeID,
                ' FormCode, DDNameT, PanNoRv and DDTypeT are filled for the save step.
                Case "TRANSACTION"
                    checkMaxLength2()

                    ' pan is used only for its Panformatcheck method. It is a GenricClass.PAN, not
                    ' the PANDeductee object that the deductee branches use for the same kind of
                    ' check.
                    Dim pan As New GenricClass.PAN
                    Dim TDSAMTTotal As Double = 0
                    ' The sentinel must not match a real serial, or the first challan would skip
                    ' its check.
                    Dim prechecksno As Integer = 999999
                    ' Challantotal is set only when tbl1 holds the row's serial, and the
                    ' comparison below repeats that same test. A value left over from an earlier
                    ' challan therefore never takes part in a comparison.
                    Dim Challantotal As Double
                    ' SUMQT is likewise set only when tblqt has a row for the serial, and it is
                    ' added to TDSAMTTotal straight after it is set.
                    Dim SUMQT As Double
                    Dim qtr As String = ""
                    If gCurrentQuarter = 1 Then
                        qtr = "(1,2,3)"
                    ElseIf gCurrentQuarter = 2 Then
                        qtr = "(4,5,6)"
                    ElseIf gCurrentQuarter = 3 Then
                        qtr = "(7,8,9)"
                    ElseIf gCurrentQuarter = 4 Then
                        qtr = "(10,11,12)"
                    End If

                    Dim tbl As New System.Data.DataTable
                    Dim tbl1 As New System.Data.DataTable
                    Dim tblqt As New System.Data.DataTable
                    Dim sqlQuery As String

                    ' tbl holds the section codes of the challans already saved for this org,
                    ' year, quarter and form. A transaction whose section is not among them is
                    ' rejected below.
                    sqlQuery = "select HeadentrytaxdepositRevised.SectionCode from HeadentrytaxdepositRevised inner join challanserialRevised on challanserialRevised.ChallnID = HeadentrytaxdepositRevised.challanid where HeadentrytaxdepositRevised.Orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and HeadentrytaxdepositRevised.FinYear = " & gCurrentFinyear & " and HeadentrytaxdepositRevised.CH_Qtr = " & gCurrentQuarter & " and HeadentrytaxdepositRevised.FormCode = '" & gCurrentFormCode & "'"
                    tbl = ClsDLDataManager.GetTable(sqlQuery, True)

                    ' tbl1 holds one row per challan of the current quarter. Column 1
                    ' (TotalAmount) is the limit used in the check below.
                    sqlQuery = "select HeadentrytaxdepositRevised.ChallanId,TotalAmount,Serialnumber from HeadentrytaxdepositRevised inner join challanserialRevised on challanserialRevised.ChallnID = HeadentrytaxdepositRevised.challanid  where HeadentrytaxdepositRevised.Orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and HeadentrytaxdepositRevised.FinYear = " & gCurrentFinyear & " and HeadentrytaxdepositRevised.CH_Qtr = " & gCurrentQuarter & " and HeadentrytaxdepositRevised.FormCode = '" & gCurrentFormCode & "'"
                    tbl1 = ClsDLDataManager.GetTable(sqlQuery, True)

                    ' tblqt holds the tax already saved per challan of this org, year, quarter and
                    ' form. Transactions with RecordFlag 'D' are left out, so they do not count
                    ' against the challan amount.
                    sqlQuery = "select sum(TotalTaxDeductedorCollected) as TotalTaxDeductedorCollected ,HeadentrytaxdepositRevised.challanid,ChallanSerialRevised.serialnumber  from deducteetransactionsRevised,HeadentrytaxdepositRevised,ChallanSerialRevised where ChallanSerialRevised.ChallnID = HeadentrytaxdepositRevised.challanid and deducteetransactionsRevised.ChallanID = HeadentrytaxdepositRevised.challanid and HeadentrytaxdepositRevised.Orgid = '" & My.Settings.gCurrentOrgID.ToString & "'  and HeadentrytaxdepositRevised.FinYear = " & gCurrentFinyear & " and HeadentrytaxdepositRevised.CH_Qtr = " & gCurrentQuarter & "  and HeadentrytaxdepositRevised.FormCode = '" & gCurrentFormCode & "' AND deducteetransactionsRevised.RecordFlag<>'D' group by HeadentrytaxdepositRevised.challanid,ChallanSerialRevised.serialnumber"
                    tblqt = ClsDLDataManager.GetTable(sqlQuery, True)


                    ' Continue For on a deleted row skips the whole loop body, so the progress
                    ' update at the end of the body is also skipped for that row.
                    For c = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' TDSAMTTotal is set back to 0 at the top of each row. The sum built in
                        ' the challan check belongs only to that check.
                        TDSAMTTotal = 0
                        If DSOrg.Tables(0).Rows(c).RowState = DataRowState.Deleted Then Continue For

                        ' The challan total check runs once for each run of rows that share a
                        ' challan serial. 999999 is only a sentinel that forces the check on the
                        ' first row. With serials 1, 1, 2, 1 the check runs at rows 0, 2 and 3, so
                        ' serial 1 is checked twice. Both passes use the same sum because the
                        ' filter below reads the whole sheet.
                        If prechecksno <> Val(DSOrg.Tables(0).Rows(c)("ChallanSerial")) Or prechecksno = 999999 Then
                            Dim Findmoredetails As DataRow()
                            ' The filter reads every sheet row with this serial, not only the
                            ' consecutive ones. The serial goes through Val first, so a
                            ' non-numeric serial is looked up as 0.
                            Findmoredetails = DSOrg.Tables(0).Select("ChallanSerial='" & Val(DSOrg.Tables(0).Rows(c)("ChallanSerial")) & "'")

                            ' Each matching row adds its TotalTaxDeductedorCollected through Val,
                            ' so a blank or missing value counts as 0 toward the challan sum.
                            For k = 0 To Findmoredetails.Length - 1
                                TDSAMTTotal = TDSAMTTotal + Val(Convert.ToString(Findmoredetails(k)("TotalTaxDeductedorCollected")))
                            Next

                            ' The amount already saved for this challan in the current quarter is
                            ' added to the sheet amount. A challan is then judged on everything
                            ' allocated to it, not only on this import.
                            If tblqt.Rows.Count >= 1 Then
                                If tblqt.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(c)("ChallanSerial")) & "'").Length > 0 Then
                                    ' ItemArray(0) is the summed column, which is first in the
                                    ' tblqt query. If two challans share a serial number, only the
                                    ' sum of the first matching row is added.
                                    SUMQT = tblqt.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(c)("ChallanSerial")) & "'")(0).ItemArray(0)
                                    TDSAMTTotal = TDSAMTTotal + SUMQT
                                End If
                            End If


                            If tbl1.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(c)("ChallanSerial")) & "'").Length > 0 Then
                                ' ItemArray(1) is TotalAmount, the second column of the tbl1
                                ' query. If several challans share the serial, the amount of the
                                ' first matching row is used.
                                Challantotal = tbl1.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(c)("ChallanSerial")) & "'")(0).ItemArray(1)
                            End If


                            ' Both sides are rounded to whole rupees before the comparison. Sheet
                            ' rows of 400.40 and 600.30 plus 500 already saved give 1500.70, which
                            ' rounds to 1501. A challan of 1500.49 rounds to 1500, so the row is
                            ' flagged.
                            If tbl1.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(c)("ChallanSerial")) & "'").Length > 0 AndAlso Math.Round(TDSAMTTotal, 0) > Math.Round(Challantotal, 0) Then
                                AddGridText(c, "Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", "Total value in Transactions for challan serial " & DSOrg.Tables(0).Rows(c)("ChallanSerial") & " is greator than challan amount, Kindly make correction", dgvError)

                                ' Exit Sub ends the whole validation at the first over-allocated
                                ' challan. Later rows get no messages, and the progress reset at
                                ' the end of the method is skipped.
                                Exit Sub


                            End If
                            ' prechecksno is updated only after the check passes, because a
                            ' failure leaves the method through Exit Sub. The next row with the
                            ' same serial then skips the check.
                            prechecksno = Val(DSOrg.Tables(0).Rows(c)("ChallanSerial"))
                        End If


                        Dim result() As DataRow
                        ' The section code is compared with the sections of every challan saved
                        ' for the quarter, not only with the challan named by this row's serial. A
                        ' section present on any of those challans passes.
                        result = tbl.Select("sectioncode='" & DSOrg.Tables(0).Rows(c)("SectionCode") & "'")
                        If result.Length = 0 Then
                            AddGridText(c, "Section Code", "SectionCode", "Wrong Section Selected. Section Code in current Select Challan Serial is " & DSOrg.Tables(0).Rows(c)("SectionCode"), dgvError)
                        End If


                        ' AmountUserFlag starts as False for each row and becomes True only when
                        ' the serial is found in the second table of DSOrg. It decides whether the
                        ' mismatch message below is added.
                        Dim AmountUserFlag As Boolean = False

                        ' Everything from here to the matching End If checks and rewrites the
                        ' current row. The 24Q placeholder check that follows it runs for each row
                        ' as well.
                        If DSOrg.Tables(0).Rows(c).RowState <> DataRowState.Deleted Then

                            ' IsNumeric accepts values such as "1.5" or " 3 ", so this rejects
                            ' only text that is not a number at all. A blank serial also fails
                            ' IsNumeric, so it gets this message and the blank message below.
                            If Not IsNumeric(DSOrg.Tables(0).Rows(c)("ChallanSerial")) Then
                                AddGridText(c, "Challan Serial No", "ChallanSerial", "Incorrect Format of Challan Serial", dgvError)
                            End If

                            ' A blank serial is set to "0" after it is flagged, so later Val and
                            ' filter calls on this row see a number.
                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("ChallanSerial")) = "" Or Convert.ToString(DSOrg.Tables(0).Rows(c)("ChallanSerial")) = "0" Then
                                AddGridText(c, "Challan Serial No", "ChallanSerial", "Challan Serial Number Cannot be blank", dgvError)
                                DSOrg.Tables(0).Rows(c)("ChallanSerial") = "0"
                            Else

                                ' Serials longer than nine characters count as a mismatch without
                                ' any lookup. Shorter ones must appear in the serialnumber column
                                ' of the second table of DSOrg.
                                If Not (Len(DSOrg.Tables(0).Rows(c).Item("ChallanSerial").ToString) > 9) Then
                                    Dim Findserialno() As DataRow
                                    ' Val turns "05" into 5, so a serial typed with a leading zero
                                    ' still matches a stored serial of 5.
                                    Findserialno = DSOrg.Tables(1).Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(c)("ChallanSerial")) & "'")

                                    If Findserialno.Length >= 1 Then

                                        AmountUserFlag = True
                                    End If

                                Else
                                    AmountUserFlag = False
                                End If
                                If AmountUserFlag = False Then
                                    AddGridText(c, "Challan Serial No", "ChallanSerial", "Challan Serial Number mismatch from data", dgvError)
                                End If

                            End If

                            ' Convert.ToString turns DBNull into an empty string, so a missing
                            ' cell and an empty one are both reported here. A name made only of
                            ' spaces is not trimmed and passes.
                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("Deductee Name")) = "" Then
                                AddGridText(c, "Deductee Name", "Deductee Name", "Does not have name of the Deductee", dgvError)
                            End If

                            'PAN NO
                            If IsDBNull(DSOrg.Tables(0).Rows(c)("PAN")) = True Then
                                ' Only a DBNull PAN counts as blank here. It is set to an empty
                                ' string so that the later UCase and comparison steps work on a
                                ' string. A cell that already holds an empty string gets neither
                                ' this message nor the format check below.
                                DSOrg.Tables(0).Rows(c)("PAN") = ""
                                AddGridText(c, "Deductee PAN", "PAN", "Pan no can not be blank", dgvError)
                            Else
                                ' The format check runs only for a real PAN. Blank values and the
                                ' three placeholder values skip it.
                                If UCase(Convert.ToString(DSOrg.Tables(0).Rows(c)("PAN"))) <> UCase("PANNOTAVBL") And UCase(Convert.ToString(DSOrg.Tables(0).Rows(c)("PAN"))) <> UCase("PANAPPLIED") And UCase(Convert.ToString(DSOrg.Tables(0).Rows(c)("PAN"))) <> UCase("PANINVALID") And DSOrg.Tables(0).Rows(c)("PAN") <> "" Then
                                    If pan.Panformatcheck(UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN").ToString)))) = False Then
                                        AddGridText(c, "Deductee PAN", "PAN", "Invalid PAN", dgvError)
                                    End If

                                End If
                            End If

                            ' Finddeducteename stays Nothing for the three placeholder values and
                            ' for a real PAN that fails the format check. Both cases skip the
                            ' DeducteeID step that follows.
                            Dim Finddeducteename() As DataRow = Nothing

                            'PAN NO
                            If UCase(Convert.ToString(DSOrg.Tables(0).Rows(c)("PAN"))) <> "PANNOTAVBL" And UCase(Convert.ToString(DSOrg.Tables(0).Rows(c)("PAN"))) <> "PANAPPLIED" And UCase(Convert.ToString(DSOrg.Tables(0).Rows(c)("PAN"))) <> "PANINVALID" Then
                                ' A PAN that fails the format check leaves Finddeducteename as
                                ' Nothing, so no lookup is made and no "Doesnot Exist" message is
                                ' added. The invalid-PAN message above is the only one that row
                                ' gets for its PAN.
                                If pan.Panformatcheck(UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN").ToString)))) = False Then
                                Else

                                    ' DtDeductee is not loaded in this method, so it must already
                                    ' hold the deductees to match against. Its first matching row
                                    ' supplies DeducteeID here and later also DeducteeType.
                                    Finddeducteename = DtDeductee.Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN") & "'")))
                                End If
                            Else
                                Finddeducteename = Nothing
                            End If

                            If Not IsNothing(Finddeducteename) Then
                                If Finddeducteename.Length > 0 Then    'Deductee found, so set D ID
                                    DSOrg.Tables(0).Rows(c)("DeducteeID") = Finddeducteename(0).Item("DeducteeID")
                                Else
                                    AddGridText(c, "Deductee Name", "Deductee Name", "Doesnot Exist: " & Convert.ToString(DSOrg.Tables(0).Rows(c)("Deductee Name")) & ", " & UCase(Convert.ToString(DSOrg.Tables(0).Rows(c)("PAN"))), dgvError)
                                    ' DeducteeID is cleared when no match is found, so the row
                                    ' never carries an ID from an earlier match.
                                    DSOrg.Tables(0).Rows(c)("DeducteeID") = ""
                                End If
                            End If

                            Dim FinddeducteeByCode() As DataRow = Nothing
                            ' For PANNOTAVBL, PANAPPLIED and PANINVALID the deductee is found by
                            ' DeducteeCode and exact name instead of by PAN. CInt throws on a
                            ' non-numeric code, and that ends the whole run through the outer
                            ' Catch.
                            If UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANAPPLIED" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANINVALID" Then
                                FinddeducteeByCode = DtDeductee.Select("DeducteeCode='" & CInt(DSOrg.Tables(0).Rows(c)("DeducteeCode")) & "' AND [Deductee Name]='" & Replace(Convert.ToString(DSOrg.Tables(0).Rows(c)("Deductee Name")), "'", "''") & "'")
                            End If


                            If Not IsNothing(FinddeducteeByCode) Then
                                If FinddeducteeByCode.Length > 0 Then    'Deductee found, so set D ID
                                    DSOrg.Tables(0).Rows(c)("DeducteeID") = FinddeducteeByCode(0).Item("DeducteeID")
                                Else
                                    AddGridText(c, "Deductee Name", "Deductee Name", "Doesnot Exist: " & Convert.ToString(DSOrg.Tables(0).Rows(c)("Deductee Name")) & ", " & UCase(Convert.ToString(DSOrg.Tables(0).Rows(c)("PAN"))), dgvError)
                                    DSOrg.Tables(0).Rows(c)("DeducteeID") = ""
                                End If
                            End If


                            ' This check comes after the lookup by code. For a placeholder PAN
                            ' with a blank code, CInt fails in that lookup first and the run ends
                            ' before this message is reached.
                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("DeducteeCode")) = "" Then
                                AddGridText(c, "Deductee Code", "DeducteeCode", "Invalid Deductee Code", dgvError)
                            End If

                            ' A blank payment amount is stored as 0 so later sums work, and it
                            ' gets the same message as a zero amount.
                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("PaymentAmount")) = "" Then
                                DSOrg.Tables(0).Rows(c)("PaymentAmount") = 0
                                AddGridText(c, "Payment Amount", "PaymentAmount", "Payment Amount can not be zero.", dgvError)
                            Else
                                ' Val reads only the leading number, so "0.00" and "abc" both give
                                ' 0 and are flagged as a zero payment.
                                If Val(DSOrg.Tables(0).Rows(c)("PaymentAmount")) = 0 Then
                                    AddGridText(c, "Payment Amount", "PaymentAmount", "Payment Amount can not be zero.", dgvError)
                                End If
                            End If

                            ' Indian grouping such as 1,25,000 becomes 125000. IndexOf > 0 leaves
                            ' a value that starts with a comma untouched.
                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("PaymentAmount")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(c)("PaymentAmount") = Convert.ToString(DSOrg.Tables(0).Rows(c)("PaymentAmount")).Replace(",", "")
                            End If

                            If DSOrg.Tables(0).Rows(c)("TDSAmtUser").ToString() = "" Then
                                ' TDSAmtUser is set to 0 without a message. A missing TDS amount
                                ' shows up only through the total checks further down.
                                DSOrg.Tables(0).Rows(c)("TDSAmtUser") = 0
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("TDSAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(c)("TDSAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(c)("TDSAmtUser")).Replace(",", "")
                            End If

                            ' From 2019, on 26Q and 27Q, the cash withdrawal amount above one
                            ' crore defaults to 0 and may not exceed the payment amount.
                            If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And gCurrentFinyear >= 2019 Then
                                If Convert.ToString(DSOrg.Tables(0).Rows(c)("AmtPaidExeedOneCrore")) = "" Then
                                    DSOrg.Tables(0).Rows(c)("AmtPaidExeedOneCrore") = 0
                                End If

                                If Convert.ToString(DSOrg.Tables(0).Rows(c)("AmtPaidExeedOneCrore")).IndexOf(",") > 0 Then
                                    DSOrg.Tables(0).Rows(c)("AmtPaidExeedOneCrore") = Convert.ToString(DSOrg.Tables(0).Rows(c)("AmtPaidExeedOneCrore")).Replace(",", "")
                                End If

                                If Convert.ToDouble(DSOrg.Tables(0).Rows(c)("AmtPaidExeedOneCrore")) > Convert.ToDouble(DSOrg.Tables(0).Rows(c)("PaymentAmount")) Then
                                    AddGridText(c, "Amount of cash withdrawal in excess of Rs. 1 crore", "AmtPaidExeedOneCrore", "Amount of cash withdrawal in excess of Rs. 1 crore can not be greater than Payment Amount.", dgvError)
                                End If

                            End If

                            ' Surcharge, EC, SHEC and TotalAmtUser are normalised the same way as
                            ' TDSAmtUser: a blank becomes 0 and commas are removed. The sum check
                            ' that follows then reads plain numbers.
                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("SurchargeAmtUser")) = "" Then
                                DSOrg.Tables(0).Rows(c)("SurchargeAmtUser") = 0
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("SurchargeAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(c)("SurchargeAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(c)("SurchargeAmtUser")).Replace(",", "")
                            End If

                            '''EC Amount User
                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("ECAmtUser")) = "" Then
                                DSOrg.Tables(0).Rows(c)("ECAmtUser") = 0
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("ECAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(c)("ECAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(c)("ECAmtUser")).Replace(",", "")
                            End If

                            ''' Shec Amount User
                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("SHECAmtUser")) = "" Then
                                DSOrg.Tables(0).Rows(c)("SHECAmtUser") = 0
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("SHECAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(c)("SHECAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(c)("SHECAmtUser")).Replace(",", "")
                            End If

                            ''' Total Amount User
                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("TotalAmtUser")) = "" Then
                                DSOrg.Tables(0).Rows(c)("TotalAmtUser") = 0
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("TotalAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(c)("TotalAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(c)("TotalAmtUser")).Replace(",", "")
                            End If

                            Try
                                Dim totamt As Double = 0

                                ' Each part goes through Val and the sum is cut to two decimals
                                ' before the exact comparison. TDS 1000, surcharge 100, EC 30.5
                                ' and SHEC 0 must give a TotalAmtUser of exactly 1130.5.
                                totamt = CDbl(Format(Convert.ToDouble(Val(DSOrg.Tables(0).Rows(c)("SHECAmtUser")) + Val(DSOrg.Tables(0).Rows(c)("ECAmtUser")) + Val(DSOrg.Tables(0).Rows(c)("SurchargeAmtUser")) + Val(DSOrg.Tables(0).Rows(c)("TDSAmtUser"))), "0.00"))

                                If Convert.ToDouble(DSOrg.Tables(0).Rows(c)("TotalAmtUser")) <> totamt Then
                                    AddGridText(c, "Total Amount User", "TotalAmtUser", "Mismatch in total amount", dgvError)
                                End If
                            Catch ex As Exception
                                AddGridText(c, "Total Amount User", "TotalAmtUser", "Mismatch in total amount", dgvError)
                            End Try

                            Try
                                ' Both totals are stripped of commas here because
                                ' TotalTaxDeductedorCollected is only normalised further down.
                                ' Rounding to whole rupees means 1050.49 and 1050.20 both become
                                ' 1050 and pass. Any conversion error is reported as the same
                                ' mismatch.
                                If Math.Round(Val(Convert.ToString(DSOrg.Tables(0).Rows(c)("TotalAmtUser")).Replace(",", "")), 0) <> Math.Round(Val(Convert.ToString(DSOrg.Tables(0).Rows(c)("TotalTaxDeductedorCollected")).Replace(",", "")), 0) Then
                                    AddGridText(c, "Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", "Total Tax Deducted or Collected should be same as Total Amount User", dgvError)
                                End If
                            Catch ex As Exception
                                AddGridText(c, "Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", "Total Tax Deducted or Collected should be same as Total Amount User", dgvError)
                            End Try

                            ' The blank-to-0 step for this column comes after the comparison
                            ' above. There Val already read a blank as 0, so a TotalAmtUser of 0
                            ' and a blank total compared as equal.
                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("TotalTaxDeductedorCollected")) = "" Then
                                DSOrg.Tables(0).Rows(c)("TotalTaxDeductedorCollected") = 0
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("TotalTaxDeductedorCollected")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(c)("TotalTaxDeductedorCollected") = Convert.ToString(DSOrg.Tables(0).Rows(c)("TotalTaxDeductedorCollected")).Replace(",", "")
                            End If

                            ' TotalValueofPurchase is normalised only for 27EQ.
                            If gCurrentFormCode = "27EQ" Then
                                If Convert.ToString(DSOrg.Tables(0).Rows(c)("TotalValueofPurchase")) = "" Then
                                    DSOrg.Tables(0).Rows(c)("TotalValueofPurchase") = 0
                                End If

                                If Convert.ToString(DSOrg.Tables(0).Rows(c)("TotalValueofPurchase")).IndexOf(",") > 0 Then
                                    DSOrg.Tables(0).Rows(c)("TotalValueofPurchase") = Convert.ToString(DSOrg.Tables(0).Rows(c)("TotalValueofPurchase")).Replace(",", "")
                                End If
                            End If

                            ''''''validating Reason for Non Deduction
                            If gCurrentFinyear >= 2010 And gCurrentFinyear < 2026 Then
                                ' The reason code is not trimmed. Under Option Compare Text a
                                ' lower-case "a" still matches Case "A", but "A " with a trailing
                                ' space falls to Case Else.
                                Select Case Convert.ToString(DSOrg.Tables(0).Rows(c)("ReasonForNonDeduction"))
                                    ' Codes A and B require a real PAN, so the three placeholder
                                    ' values are rejected.
                                    Case "A"
                                        If UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANINVALID" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANAPPLIED" Then
                                            AddGridText(c, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection valid PAN is Required", dgvError)
                                        End If
                                    Case "B"
                                        If UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANINVALID" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANAPPLIED" Then
                                            AddGridText(c, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection valid PAN is Required", dgvError)
                                        End If
                                    Case "C"
                                        If UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANINVALID" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANAPPLIED" Then
                                        Else
                                            AddGridText(c, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option C should only be selected when Tax is deducted at higher rate due to non availabilty of PAN", dgvError)
                                        End If
                                    ' Code T is accepted without any further check.
                                    Case "T"

                                    ' Code Y is accepted only with the section codes listed here.
                                    ' Any other section adds the error.
                                    Case "Y"
                                        Dim strSecy As String
                                        ' The section is trimmed and upper-cased before the list
                                        ' is consulted, so " 94c " matches 94C.
                                        strSecy = UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("SectionCode")))))
                                        Select Case strSecy
                                            Case "194", "94A", "94B", "94BB", "94C", "94D", "4EE", "94G", "94H", "94I", "94J", "4BP", "4AP", "94R", "4RP", "94S", "4SP"
                                            Case Else
                                                AddGridText(c, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option Y should only be selected 194, 94A, 94B, 4BP, 94BB, 94C, 94D, 4EE, 94G, 94H, 94I, 94J, 94R, 4RP, 94S, 4SP", dgvError)
                                        End Select
                                    ' Code S needs a year after 2011, and is then limited to 94J
                                    ' on 26Q and 195 on 27Q. Every other form is rejected.
                                    Case "S"
                                        If gCurrentFinyear > 2011 Then
                                            If gCurrentFormCode = "26Q" Then
                                                Dim strSecy As String
                                                strSecy = UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("SectionCode")))))
                                                Select Case strSecy
                                                    Case "94J"
                                                    Case Else
                                                        AddGridText(c, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option S should only be selected 94J", dgvError)
                                                End Select
                                            ElseIf gCurrentFormCode = "27Q" Then
                                                Dim strSecy As String
                                                strSecy = UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("SectionCode")))))
                                                Select Case strSecy
                                                    Case "195"
                                                    Case Else
                                                        AddGridText(c, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option S should only be selected 195", dgvError)
                                                End Select
                                            Else
                                                AddGridText(c, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option S should only be selected year > 2011,Form 26Q Section 194J and 27Q Section 195", dgvError)

                                            End If
                                        Else
                                            AddGridText(c, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option S should only be selected year > 2011,Form 26Q Section 194J and 27Q Section 195", dgvError)
                                        End If
                                    Case Else
                                        ' Blank and unlisted reason codes end up here. A blank
                                        ' payment date skips these section-date rules; the date is
                                        ' flagged separately further down.
                                        If IsDBNull(DSOrg.Tables(0).Rows(c)("DateAmountPaid")) = True Or Convert.ToString(DSOrg.Tables(0).Rows(c)("DateAmountPaid")) = "" Then

                                        Else

                                            Try
                                                ' This branch is deliberately empty. Section 4LC on
                                                ' 27Q paid on or after 1 Oct 2014 raises no error,
                                                ' and it also skips the placeholder-PAN rule in the
                                                ' final Else.
                                                If gCurrentFinyear >= 2014 And Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "4LC" And gCurrentFormCode = "27Q" And CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c)("DateAmountPaid"))) >= CDate("01-Oct-2014") Then

                                                ElseIf gCurrentFinyear >= 2016 And gCurrentFormCode = "26Q" And Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "LBC" And CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c)("DateAmountPaid"))) < CDate("01-Jun-2016") Then
                                                    ' The LBC rule is the same for 26Q and 27Q. A
                                                    ' payment dated 31-May-2016 is flagged, and one
                                                    ' dated 01-Jun-2016 passes.
                                                    AddGridText(c, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid, Section 194LBC is applicable from 01-June-2016", dgvError)

                                                ElseIf gCurrentFinyear >= 2016 And gCurrentFormCode = "27Q" And Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "LBC" And CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c)("DateAmountPaid"))) < CDate("01-Jun-2016") Then
                                                    AddGridText(c, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid, Section 194LBC is applicable from 01-June-2016", dgvError)

                                                ElseIf gCurrentFinyear >= 2025 And gCurrentFormCode = "27EQ" And (Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MA" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MB" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MC" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MD" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "ME" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MF" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MG" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MH" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MI" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MJ") And CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c)("DateAmountPaid"))) < CDate("01-Apr-2025") Then
                                                    ' For 27EQ from 2025, the codes MA to MJ are
                                                    ' compared with 01-Apr-2025. A payment on
                                                    ' 31-Mar-2025 is flagged, and one on 01-Apr-2025
                                                    ' passes. The code is trimmed before it is matched.
                                                    AddGridText(c, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid, Section TCS-" & Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) & " is applicable from 01-June-2025", dgvError)

                                                ElseIf gCurrentFinyear >= 2025 And gCurrentFormCode = "27EQ" And (Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MA" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MB" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MC" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MD" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "ME" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MF" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MG" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MH" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MI" Or Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "MJ") And CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c)("DateAmountPaid"))) < CDate("01-Apr-2025") Then
                                                    AddGridText(c, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid, Section TCS-" & Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) & " is applicable from 01-June-2025", dgvError)

                                                ElseIf gCurrentFinyear >= 2016 And gCurrentFormCode = "27EQ" And Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "L" And CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c)("DateAmountPaid"))) < CDate("01-Jun-2016") Then
                                                    ' On 27EQ from 2016, the codes L, M and N each need
                                                    ' a payment date on or after 01-Jun-2016. Each one
                                                    ' has its own message naming its code.
                                                    AddGridText(c, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid, Section TCS-L is applicable from 01-June-2016", dgvError)
                                                ElseIf gCurrentFinyear >= 2016 And gCurrentFormCode = "27EQ" And Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "M" And CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c)("DateAmountPaid"))) < CDate("01-Jun-2016") Then
                                                    AddGridText(c, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid, Section TCS-M is applicable from 01-June-2016", dgvError)
                                                ElseIf gCurrentFinyear >= 2016 And gCurrentFormCode = "27EQ" And Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString) = "N" And CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c)("DateAmountPaid"))) < CDate("01-Jun-2016") Then
                                                    AddGridText(c, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid, Section TCS-N is applicable from 01-June-2016", dgvError)
                                                Else

                                                    ' Outside 27EQ, a placeholder PAN whose reason code
                                                    ' is blank or unlisted must use code C.
                                                    If gCurrentFormCode <> "27EQ" Then

                                                        If UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANINVALID" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) = "PANAPPLIED" Then
                                                            AddGridText(c, "Reason for non deduction", "ReasonForNonDeduction", " In Case of  ''" & UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(c)("PAN"))))) & "'' . Please Select the C in Reason For Non Deduction ", dgvError)
                                                        Else
                                                        End If

                                                    End If

                                                End If

                                            Catch ex As Exception


                                                ' Any failure while converting the payment date in
                                                ' the rules above is reported as a format error,
                                                ' whichever rule was being tested.
                                                AddGridText(c, "Date of Amount Paid", "DateAmountPaid", "Invalid Format for Date of Amount Paid", dgvError)

                                            End Try

                                        End If

                                End Select


                            Else
                                ' This branch handles years before 2010. There only blank, A and B
                                ' are kept; any other code is cleared without a message.
                                If gCurrentFinyear < 2026 Then

                                    If Convert.ToString(DSOrg.Tables(0).Rows(c)("ReasonForNonDeduction")) = "" Or Convert.ToString(DSOrg.Tables(0).Rows(c)("ReasonForNonDeduction")) = "A" Or Convert.ToString(DSOrg.Tables(0).Rows(c)("ReasonForNonDeduction")) = "B" Then
                                    Else
                                        DSOrg.Tables(0).Rows(c)("ReasonForNonDeduction") = ""
                                    End If

                                End If
                            End If

                            ' Convert.ToDateTime parses these literals with the current culture,
                            ' so a day-first culture is assumed. "01/04/2023" must mean 1 April
                            ' 2023.
                            Dim DateTaxDeducted_startFinnyear As Date = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                            Dim DateTaxDeducted_endFinnyear As Date = Convert.ToDateTime("31/03/9998")

                            ' ToString on DBNull also gives an empty string, so a missing cell is
                            ' reported the same way as an empty one.
                            If DSOrg.Tables(0).Rows(c)("DateTaxDeducted").ToString = "" Then
                                AddGridText(c, "Date of Tax Deducted", "DateTaxDeducted", "Invalid Date of Tax Deducted", dgvError)
                            Else
                                If IsDate(DSOrg.Tables(0).Rows(c)("DateTaxDeducted")) = True Then
                                    ' The upper bound lies far in the future, so only dates before
                                    ' 1 April of the current financial year fail here.
                                    If CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c)("DateTaxDeducted"))) >= DateTaxDeducted_startFinnyear And CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c)("DateTaxDeducted"))) <= DateTaxDeducted_endFinnyear Then
                                    Else
                                        ' With gCurrentFinyear 2023, a deduction dated 31/03/2023
                                        ' is flagged, while 01/04/2023 and any later date pass.
                                        AddGridText(c, "Date of Tax Deducted", "DateTaxDeducted", "Invalid Date of Tax Deducted, It Should be n Current Financial Year and in Current Selected Quarter", dgvError)
                                    End If
                                Else
                                    AddGridText(c, "Date of Tax Deducted", "DateTaxDeducted", "Invalid Date of Tax Deducted", dgvError)
                                End If
                            End If


                            ' Every window starts on 1 April, so each quarter accepts the whole
                            ' year up to its own end. For 2023, quarter 3 accepts 01/04/2023 to
                            ' 31/12/2023.
                            Dim DateAmountPaid_start_Quater As Date
                            Dim DateAmountPaid_end_Quater As Date
                            '''AD Date of Amount Paid should be in between 
                            If gCurrentQuarter = "1" Then
                                DateAmountPaid_start_Quater = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                                DateAmountPaid_end_Quater = Convert.ToDateTime("30/06/" & gCurrentFinyear)

                            ElseIf gCurrentQuarter = "2" Then
                                DateAmountPaid_start_Quater = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                                DateAmountPaid_end_Quater = Convert.ToDateTime("30/09/" & gCurrentFinyear)

                            ElseIf gCurrentQuarter = "3" Then
                                DateAmountPaid_start_Quater = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                                DateAmountPaid_end_Quater = Convert.ToDateTime("31/12/" & gCurrentFinyear)

                            ElseIf gCurrentQuarter = "4" Then
                                DateAmountPaid_start_Quater = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                                ' Quarter 4 ends in the next calendar year. For 2023 the window
                                ' ends on 31/03/2024.
                                DateAmountPaid_end_Quater = Convert.ToDateTime("31/03/" & gCurrentFinyear + 1)
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(c)("DateAmountPaid")) = "" Then
                                AddGridText(c, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid", dgvError)
                            Else
                                If IsDate(DSOrg.Tables(0).Rows(c)("DateAmountPaid")) = True Then
                                    ' For quarter 2 of 2023, a payment on 15/05/2023 passes and
                                    ' one on 15/10/2023 is flagged. Both bounds are inclusive, so
                                    ' 30/09/2023 passes.
                                    If CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c)("DateAmountPaid"))) >= DateAmountPaid_start_Quater And CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(c)("DateAmountPaid"))) <= DateAmountPaid_end_Quater Then
                                    Else
                                        AddGridText(c, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid, It Should be n Current Financial Year and in Current Selected Quarter", dgvError)
                                    End If
                                Else
                                    AddGridText(c, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid", dgvError)
                                End If
                            End If

                            ' The tax parts may not exceed the payment. With a payment of 10000,
                            ' TDS 9000 plus surcharge 900 plus EC 200 gives 10100 and is flagged.
                            Subtotal1 = Val(DSOrg.Tables(0).Rows(c)("TDSAmtUser")) + Val(DSOrg.Tables(0).Rows(c)("SurchargeAmtUser")) + Val(DSOrg.Tables(0).Rows(c)("ECAmtUser")) + Val(DSOrg.Tables(0).Rows(c)("SHECAmtUser"))
                            Subtotal2 = Val(DSOrg.Tables(0).Rows(c)("PaymentAmount"))
                            ' A tax total equal to the payment passes. Only a strictly larger sum
                            ' is flagged.
                            If Subtotal1 > Subtotal2 Then
                                AddGridText(c, "Payment Amount", "PaymentAmount", "Sum of TDS Amount + Surcharge Amount + EC Amount + SHEC Amount can not be greater than Payment Amount.", dgvError)
                            End If


                            ' CheckSection is given the trimmed section code and gCurrentFormCode,
                            ' and a False result adds the generic section message. It runs before
                            ' the blank test below, so whatever it returns for a blank code is
                            ' reported separately from the blank message.
                            If CheckSection(DSOrg.Tables(0).Rows(c)("sectioncode").ToString.Trim, gCurrentFormCode) = False Then
                                AddGridText(c, "Section Code", "SectionCode", "Check Section Code", dgvError)
                            End If

                            If DSOrg.Tables(0).Rows(c)("sectioncode").ToString = "" Then
                                AddGridText(c, "Section Code", "SectionCode", "Section Code can not be blank.", dgvError)
                            Else

                                ' The row's FormCode is set from its section code. A code not
                                ' listed leaves FormCode as imported.
                                Select Case gCurrentFinyear
                                    ' From 2012 on, 4LC joins the 27Q codes and J and K join the
                                    ' 27EQ codes.
                                    Case Is > 2011
                                        Select Case Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString)
                                            Case "92A", "92B"
                                                ' 92A and 92B map to 24Q in both year ranges, and
                                                ' the 26Q list is the same in both. Only the 27Q and
                                                ' 27EQ lists differ between the ranges.
                                                DSOrg.Tables(0).Rows(c)("FormCode") = "24Q"
                                            Case "193", "194", "94A", "94B", "4BB", "94C", "94D", "4EE", "94F", "94G", "94H", "94I", "94J", "94LA"
                                                DSOrg.Tables(0).Rows(c)("FormCode") = "26Q"
                                            Case "94E", "195", "96B", "96C", "96D", "4LC", "4LB"
                                                DSOrg.Tables(0).Rows(c)("FormCode") = "27Q"
                                            Case "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K"
                                                DSOrg.Tables(0).Rows(c)("FormCode") = "27EQ"
                                            Case Else

                                        End Select
                                    Case Else
                                        '24Q formcode update 
                                        Select Case Trim(DSOrg.Tables(0).Rows(c)("sectioncode").ToString)
                                            Case "92A", "92B"
                                                DSOrg.Tables(0).Rows(c)("FormCode") = "24Q"
                                            Case "193", "194", "94A", "94B", "4BB", "94C", "94D", "4EE", "94F", "94G", "94H", "94I", "94J", "94LA"
                                                DSOrg.Tables(0).Rows(c)("FormCode") = "26Q"
                                            Case "94E", "195", "96B", "96C", "96D", "4LB"
                                                DSOrg.Tables(0).Rows(c)("FormCode") = "27Q"
                                            Case "A", "B", "C", "D", "E", "F", "G", "H", "I"
                                                DSOrg.Tables(0).Rows(c)("FormCode") = "27EQ"
                                            Case Else

                                        End Select

                                End Select

                                ' A row whose PAN lookup never ran takes the Else branch. The
                                ' deductee-type rule is skipped there, and DDTypeT can come only
                                ' from the lookup by code.
                                If Not IsNothing(Finddeducteename) Then
                                    If Finddeducteename.Length > 0 Then  'Deductee found, so set D ID
                                        ' Deductee type 2 must use 92A or 92B, and type 1 must use
                                        ' any other section. Other types are not checked.
                                        If (Finddeducteename(0).Item("DeducteeType") = "2") Then

                                            ' The section is compared untrimmed here, while the
                                            ' FormCode mapping above trims it first.
                                            If Not (Convert.ToString(DSOrg.Tables(0).Rows(c)("SectionCode")) = "92A" Or Convert.ToString(DSOrg.Tables(0).Rows(c)("SectionCode")) = "92B") Then
                                                AddGridText(c, "Section Code", "SectionCode", "Wrong Section Code selected as per deductee type. Should be 92A/92B", dgvError)
                                            End If

                                        ElseIf (Finddeducteename(0).Item("DeducteeType") = "1") Then

                                            If (Convert.ToString(DSOrg.Tables(0).Rows(c)("SectionCode")) = "92A" Or Convert.ToString(DSOrg.Tables(0).Rows(c)("SectionCode")) = "92B") Then
                                                AddGridText(c, "Section Code", "SectionCode", "Wrong Section Code selected as per deductee type. Should be other than 92A/92B", dgvError)
                                            End If
                                        End If
                                    End If

                                    ' DDNameT and PanNoRv are filled only when both name and code
                                    ' are present. DDTypeT is filled only when the PAN lookup
                                    ' matched.
                                    If Trim(DSOrg.Tables(0).Rows(c)("Deductee Name").ToString()) <> "" And Convert.ToString(DSOrg.Tables(0).Rows(c)("DeducteeCode")) <> "" Then
                                        ' As per new format Deductee name should be full name 

                                        DSOrg.Tables(0).Rows(c)("DDNameT") = DSOrg.Tables(0).Rows(c)("Deductee Name").ToString()
                                        DSOrg.Tables(0).Rows(c)("PanNoRv") = DSOrg.Tables(0).Rows(c)("Pan").ToString()
                                        ' Finddeducteename is known not to be Nothing in this
                                        ' branch, so its Length can be read directly. An empty
                                        ' result leaves DDTypeT as it was imported.
                                        If Finddeducteename.Length > 0 Then
                                            DSOrg.Tables(0).Rows(c)("DDTypeT") = Finddeducteename(0).Item("DeducteeType")
                                        End If

                                    End If
                                Else
                                    ' Without a PAN lookup, the deductee type comes from the
                                    ' lookup by code when that one matched.
                                    If Trim(DSOrg.Tables(0).Rows(c)("Deductee Name").ToString()) <> "" And Convert.ToString(DSOrg.Tables(0).Rows(c)("DeducteeCode")) <> "" Then
                                        ' As per new format Deductee name should be full name 

                                        DSOrg.Tables(0).Rows(c)("DDNameT") = DSOrg.Tables(0).Rows(c)("Deductee Name").ToString()
                                        DSOrg.Tables(0).Rows(c)("PanNoRv") = DSOrg.Tables(0).Rows(c)("Pan").ToString()
                                        If Not IsNothing(FinddeducteeByCode) AndAlso FinddeducteeByCode.Length > 0 Then
                                            DSOrg.Tables(0).Rows(c)("DDTypeT") = FinddeducteeByCode(0).Item("DeducteeType")
                                        End If
                                    End If
                                End If
                            End If
                        End If


                        ' This runs outside the deleted-row test. On 24Q a placeholder PAN needs
                        ' TDS of at least 20% of the payment and reason code C. A payment of 50000
                        ' needs at least 10000.
                        If gCurrentFinyear >= 2010 And gCurrentFormCode = "24Q" Then
                            ' The PAN is upper-cased but not trimmed, so only a placeholder typed
                            ' without surrounding spaces triggers these two rules.
                            Dim StrPAN As String = DSOrg.Tables(0).Rows(c)("PAN").ToString().ToUpper()
                            Select Case StrPAN
                                Case "PANNOTAVBL", "PANINVALID", "PANAPPLIED"
                                    ' Both amounts are read through Val after the comma stripping
                                    ' above. With a payment of 50000, a TDS of 9999 is flagged and
                                    ' 10000 passes.
                                    If Val(DSOrg.Tables(0).Rows(c)("TDSAmtUser")) < (Val(DSOrg.Tables(0).Rows(c)("PaymentAmount")) * 0.2) Then
                                        AddGridText(c, "TDS Amount User", "TDSAmtUser", "In case of ""PANNOTAVBL"" tax need to be deducted at the rate of 20% or more", dgvError)
                                    End If

                                    If DSOrg.Tables(0).Rows(c)("ReasonforNonDeduction").ToString.ToUpper <> "C".ToUpper Then
                                        AddGridText(c, "Reason For Non Deduction", "ReasonforNonDeduction", "In case of ""PANNOTAVBL"" Please Select the C in Reason for non deduction", dgvError)
                                    End If
                                Case Else

                            End Select
                        End If

                        pbr.Value = c
                    Next
                ' The deposit branch reads the DSOrg table named HeadEntryTaxDepositRevised by
                ' name, not table 0. It checks month, section, bank and voucher details,
                ' normalises book entry and amounts, and compares the deposit date and the total.
                Case "DEPOSIT"
                    checkMaxLength()

                    ' Deposits must fall after this date. With gCurrentFinyear 2023 it is
                    ' 31/03/2022, so any deposit from 1 April 2022 on passes.
                    Dim EndMonD As Date = Convert.ToDateTime("31/03/" & gCurrentFinyear - 1)

                    ' Inside this case Format is a string holding OrgType and hides the Format
                    ' function. OrgType A and S are the types for which book entry is accepted
                    ' below.
                    Dim Format As String = Convert.ToString(ClsDLDataManager.GetScalarValue("Select OrgType from OrganizationMaster where OrgID = '" & My.Settings.gCurrentOrgID.ToString & "'"))

                    ' For years after 2012 only the month and the 24Q section code are checked.
                    ' Every check that follows belongs to the other branch.
                    Select Case gCurrentFinyear
                        ' This loop never sets pbr.Value, so the progress bar does not move while
                        ' these rows are checked. The amount columns are left as imported.
                        Case Is > 2012
                            For c = 0 To DSOrg.Tables("HeadEntryTaxDepositRevised").Rows.Count - 1
                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).RowState <> DataRowState.Deleted Then
                                    '+++++++++++++++++++++++++++++++++++++++++++++++++++++ MonthName ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

                                    If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim = "" Then
                                        ' When gCurrentQuarter is outside 1 to 4, none of the four
                                        ' month tests below applies, so any non-blank month
                                        ' passes.
                                        AddGridText(c, "Month", "Month", "Month cannot be Blank", dgvError)
                                    Else

                                        ' The month must be spelled out in full and lie in the
                                        ' selected quarter. The letter case does not matter.
                                        If gCurrentQuarter = 1 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("April") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("May") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("june") Then
                                                AddGridText(c, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                        If gCurrentQuarter = 2 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("july") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("August") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("september") Then
                                                AddGridText(c, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                        If gCurrentQuarter = 3 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("october") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("november") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("december") Then
                                                AddGridText(c, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                        If gCurrentQuarter = 4 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("january") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("february") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("march") Then
                                                AddGridText(c, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                    End If
                                    ' For 24Q every deposit must carry section 92A or 92B. The
                                    ' test uses the trimmed, upper-cased value.
                                    If gCurrentFormCode = "24Q" Then
                                        If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> "92A" And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> "92B" Then
                                            AddGridText(c, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                        End If
                                    End If

                                End If
                            Next
                        Case Else
                            ' Years up to 2012 run the full set of checks: month, section by form,
                            ' bank details by organisation type, book entry, amount normalisation,
                            ' the deposit date and the total.
                            For c = 0 To DSOrg.Tables("HeadEntryTaxDepositRevised").Rows.Count - 1
                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).RowState <> DataRowState.Deleted Then
                                    '+++++++++++++++++++++++++++++++++++++++++++++++++++++ MonthName ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

                                    If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim = "" Then
                                        AddGridText(c, "Month", "Month", "Month cannot be Blank", dgvError)
                                    Else

                                        If gCurrentQuarter = 1 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("April") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("May") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("june") Then
                                                AddGridText(c, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                        If gCurrentQuarter = 2 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("july") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("August") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("september") Then
                                                AddGridText(c, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                        If gCurrentQuarter = 3 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("october") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("november") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("december") Then
                                                AddGridText(c, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                        If gCurrentQuarter = 4 Then
                                            If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("january") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("february") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) <> UCase("march") Then
                                                AddGridText(c, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                            End If
                                        End If
                                    End If
                                    If gCurrentFormCode = "24Q" Then
                                        If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> "92A" And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> "92B" Then
                                            AddGridText(c, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                        End If
                                    End If
                                    If gCurrentFormCode = "26Q" Then
                                        Select Case gCurrentFinyear
                                            Case Is > 2012
                                                If (UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) = UCase("April") Or UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Month").ToString.Trim) = UCase("May")) And gCurrentFinyear = 2013 And DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim = "4IA" Then
                                                    AddGridText(c, "Section Code", "Section Code", "Please Select the Section Code form 1-June-2013 ", dgvError)
                                                Else
                                                    If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim <> "193" And DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim <> "194" And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94A") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94B") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("4BB") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94C") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94D") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("4EE") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94F") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94G") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94H") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94I") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94J") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94LA") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("4IA") Then
                                                        AddGridText(c, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                    End If
                                                End If
                                            Case Else
                                                ' In this year range the section 4IA is always
                                                ' rejected with its own message. Any other code must
                                                ' be in the 26Q list.
                                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim = "4IA" Then
                                                    AddGridText(c, "Section Code", "Section Code", "Please Select the Section Code form 1-June-2013 ", dgvError)
                                                Else
                                                    If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim <> "193" And DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim <> "194" And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94A") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94B") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("4BB") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94C") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94D") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("4EE") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94F") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94G") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94H") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94I") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94J") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94LA") Then
                                                        AddGridText(c, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                    End If
                                                End If
                                        End Select
                                    End If
                                    If gCurrentFormCode = "27Q" Then

                                        Select Case gCurrentFinyear
                                            Case Is > 2011

                                                ' In 2012 quarter 1, sections 4LC and 4LB are
                                                ' rejected. Later in 2012 they are allowed together
                                                ' with 4LD; years before 2012 use the shorter list.
                                                If gCurrentQuarter = 1 And gCurrentFinyear = 2012 Then
                                                    If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) = UCase("4LC") Or UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) = UCase("4LB") Then
                                                        AddGridText(c, "Section Code", "Section Code", "Please Select the Section Code form July 2012 ", dgvError)
                                                    Else
                                                        If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94E") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("195") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("96B") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("96C") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("96D") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("4LC") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("4LB") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("4LD") Then
                                                            AddGridText(c, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                        End If
                                                    End If
                                                Else
                                                    If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94E") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("195") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("96B") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("96C") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("96D") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("4LC") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("4LB") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("4LD") Then
                                                        AddGridText(c, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                    End If
                                                End If

                                            Case Else
                                                ' Years before 2012 accept only the six codes
                                                ' listed, which leaves out 4LC and 4LD.
                                                If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("94E") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("195") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("96B") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("96C") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("96D") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("4LB") Then
                                                    AddGridText(c, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                End If


                                        End Select
                                    End If


                                    If gCurrentFormCode = "27EQ" Then
                                        Select Case gCurrentFinyear
                                            Case Is > 2011
                                                ' In 2012 quarter 1, 27EQ codes J and K are
                                                ' rejected. Later in 2012 they are allowed; years
                                                ' before 2012 accept only A to I.
                                                If gCurrentQuarter = 1 And gCurrentFinyear = 2012 Then
                                                    If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) = UCase("J") Or UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) = UCase("K") Then
                                                        AddGridText(c, "Section Code", "Section Code", "Please Select the Section Code form July 2012 ", dgvError)
                                                    Else
                                                        If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("A") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("B") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("C") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("D") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("E") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("F") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("G") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("H") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("I") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("J") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("K") Then
                                                            AddGridText(c, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                        End If
                                                    End If
                                                Else
                                                    If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("A") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("B") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("C") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("D") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("E") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("F") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("G") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("H") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("I") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("J") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("K") Then
                                                        AddGridText(c, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                    End If
                                                End If

                                            Case Else
                                                If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("A") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("B") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("C") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("D") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("E") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("F") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("G") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("H") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim) <> UCase("I") Then
                                                    AddGridText(c, "Section Code", "Section Code", "Please Select Correct Section Code", dgvError)
                                                End If

                                        End Select
                                    End If
                                    ' For the four forms that have a section list, a blank section
                                    ' also fails that list. It then gets the list message as well
                                    ' as this one.
                                    If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Section Code").ToString.Trim = "" Then
                                        AddGridText(c, "Section Code", "Section Code", "Section Code cannot be Blank", dgvError)
                                    End If

                                    ' Organisations other than types A and S must give a cheque or
                                    ' DD number, a BSR code of exactly seven characters and a
                                    ' voucher number of at most five characters.
                                    If Format <> "A" And Format <> "S" Then

                                        If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Cheque/DD No (if any)").ToString.Trim = "" Then
                                            AddGridText(c, "Cheque/DD No (if any)", "Cheque/DD No (if any)", "Cheque/DD No (if any) cannot be Blank", dgvError)
                                        End If


                                        If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("BSR Code").ToString.Trim = "" Then
                                            AddGridText(c, "BSR Code", "BSR Code", "BSR Code cannot be Blank", dgvError)
                                        End If
                                        ' A blank BSR code fails both the blank test and the
                                        ' length test, so it gets two messages.
                                        If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("BSR Code").ToString.Trim) <> 7 Then
                                            AddGridText(c, "BSR Code", "BSR Code", "BSR Code length should be 7", dgvError)
                                        End If
                                        ' For these organisation types the later Else also applies
                                        ' a nine-character limit. A voucher of 123456 gets only
                                        ' this five-character message, while one of ten characters
                                        ' gets both messages.
                                        If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Transfer voucher / challan serial No").ToString.Trim) > 5 Then
                                            AddGridText(c, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No is 5 digit numeric Field", dgvError)
                                        End If
                                    End If
                                    ' Every character must be a digit, and each bad one adds its
                                    ' own message, so "12A4B" gives two. An empty value passes.
                                    For E = 0 To DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Transfer voucher / challan serial No").ToString.Length - 1

                                        ' A blank voucher makes no passes through this loop. For
                                        ' types other than A and S, the mandatory check further
                                        ' down reports it.
                                        If Char.IsDigit(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Transfer voucher / challan serial No").ToString.Substring(E, 1)) = False Then
                                            AddGridText(c, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No should be Numeric", dgvError)

                                        End If

                                    Next

                                    ' Blank, FALSE and TRUE are normalised to upper-case text. Any
                                    ' other value is kept as typed.
                                    If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Whether TDS deposited by book entry?").ToString = "" Then
                                        DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Whether TDS deposited by book entry?") = "FALSE"
                                    ElseIf UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Whether TDS deposited by book entry?").ToString) = "FALSE" Then
                                        DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Whether TDS deposited by book entry?") = "FALSE"
                                    ElseIf UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Whether TDS deposited by book entry?").ToString) = "TRUE" Then
                                        DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Whether TDS deposited by book entry?") = "TRUE"
                                    End If
                                    If Format = "A" Or Format = "S" Then

                                        ' For types A and S paying by book entry after 2009, the
                                        ' 24G receipt number must have seven characters and the
                                        ' DDO sequence code five.
                                        If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Whether TDS deposited by book entry?").ToString) = "TRUE" Then
                                            Select Case gCurrentFinyear
                                                Case Is > 2009

                                                    ' Only presence and length are tested, so any
                                                    ' seven-character value passes whatever its
                                                    ' characters are. A blank value fails both tests and
                                                    ' gets both messages.
                                                    If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("24G Receipt No").ToString = "" Then
                                                        AddGridText(c, "24G Receipt No", "24G Receipt No", "24G Receipt No cannot be Blank", dgvError)
                                                    End If
                                                    If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("24G Receipt No").ToString) < 7 Or Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("24G Receipt No").ToString) > 7 Then
                                                        AddGridText(c, "24G Receipt No", "24G Receipt No", "24G Receipt No is 7 digit numeric Field", dgvError)
                                                    End If


                                                    If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("DDO Seq Code").ToString = "" Then
                                                        AddGridText(c, "DDO Seq Code", "DDO Seq Code", "DDO Seq Code cannot be Blank", dgvError)
                                                    End If
                                                    ' As with the receipt number, only the length is
                                                    ' tested. The value must have exactly five
                                                    ' characters.
                                                    If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("DDO Seq Code").ToString) < 5 Or Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("DDO Seq Code").ToString) > 5 Then
                                                        AddGridText(c, "DDO Seq Code", "DDO Seq Code", "DDO Seq Code is 5 digit numeric Field", dgvError)
                                                    End If


                                                    Dim sheetBsrCode As String = DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("BSR Code").ToString
                                                    ' The DDO code is stored in the voucher column and
                                                    ' the 24G receipt number in the BSR column,
                                                    ' replacing the values from the sheet.
                                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Transfer voucher / challan serial No") = DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("DDO Seq Code").ToString.Trim
                                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("BSR Code") = DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("24G Receipt No").ToString.Trim

                                                    ' This reads the BSR code from the sheet, kept
                                                    ' before it was replaced by 24G Receipt No.
                                                    If Len(sheetBsrCode) > 0 Then
                                                        ' The swap above has already run, but it overwrote
                                                        ' only the voucher and BSR columns. This test
                                                        ' therefore still reads the sheet's own DDO Seq Code
                                                        ' and 24G Receipt No, and the message is added only
                                                        ' when a BSR code was given and one of those two is
                                                        ' empty.
                                                        If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("DDO Seq Code").ToString.Trim) <= 0 Or Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("24G Receipt No").ToString.Trim) <= 0 Then
                                                            AddGridText(c, "BSR CODE", "BSR CODE", "BSR code should not be given in case when amount is paid through book entry", dgvError)
                                                        End If
                                                    End If
                                                Case Else

                                            End Select
                                        End If

                                    Else
                                        ''if format = B 
                                        If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Transfer voucher / challan serial No").ToString.Trim) < 1 Or DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Transfer voucher / challan serial No").ToString.Trim = "0" Then
                                            AddGridText(c, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No is Mandatory Field", dgvError)

                                        End If
                                        If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Transfer voucher / challan serial No").ToString.Trim) > 9 Then
                                            AddGridText(c, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No is 9 digit numeric Field", dgvError)
                                        End If
                                        ' The book-entry value was normalised just above, so
                                        ' "true" typed in the sheet has become "TRUE" and is
                                        ' caught by this comparison.
                                        If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Whether TDS deposited by book entry?") = "TRUE" Then
                                            AddGridText(c, "Whether TDS deposited by book entry?", "Whether TDS deposited by book entry?", "Book entry allow in goverment case only ", dgvError)
                                        End If
                                    End If
                                End If

                                ' Amount columns are normalised the same way as in transactions:
                                ' blank becomes 0 and commas are removed.
                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("TDS (Income Tax)").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("TDS (Income Tax)") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("TDS (Income Tax)")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("TDS (Income Tax)") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("TDS (Income Tax)")).Replace(",", "")
                                End If

                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest")).Replace(",", "")
                                End If


                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Surcharge").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Surcharge") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Surcharge")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Surcharge") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Surcharge")).Replace(",", "")
                                End If


                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Education Cess").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Education Cess") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Education Cess")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Education Cess") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Education Cess")).Replace(",", "")
                                End If


                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others")).Replace(",", "")
                                End If


                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Total Tax Deposited").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Total Tax Deposited") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Total Tax Deposited")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Total Tax Deposited") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Total Tax Deposited")).Replace(",", "")
                                End If

                                Try
                                    ' The date is parsed and cut back to its first ten characters.
                                    ' This keeps a date such as 05/07/2023 and drops the time
                                    ' part. A culture whose short date is shorter than ten
                                    ' characters would leave part of the time in the value.
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Date on which tax deposited") = Convert.ToString(CDate(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Date on which tax deposited").ToString.Trim)).Substring(0, 10)
                                Catch ex As Exception

                                    AddGridText(c, "Date on which tax deposited", "Date on which tax deposited", "Date format is not correct : - dd/mm/yyyy", dgvError)

                                End Try

                                ' This comparison runs even when the conversion above failed. The
                                ' value is then converted again as typed, and a second failure
                                ' ends the run through the outer Catch.
                                If CDate(ConvertDateForSQL(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Date on which tax deposited"))) > EndMonD Then
                                Else
                                    ' There is no upper bound, so a deposit dated in any later
                                    ' year also passes. With gCurrentFinyear 2012, a deposit on
                                    ' 31/03/2011 is flagged and one on 01/04/2011 passes.
                                    AddGridText(c, "Date on which tax deposited", "Date on which tax deposited", "Invalid Date of Tax deposited, It Should be in Current Financial Year ", dgvError)
                                End If

                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest 1").ToString.Trim = "" Then
                                    ' Interest 1 is normalised like the amount columns, but the
                                    ' digit test below also rejects a sign or a decimal point.
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest 1") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest 1")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest 1") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest 1")).Replace(",", "")
                                End If

                                ' Only digits pass, so "12.50" is flagged because of the decimal
                                ' point.
                                For E = 0 To DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest 1").ToString.Length - 1

                                    If Char.IsDigit(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest 1").ToString.Substring(E, 1)) = False Then
                                        AddGridText(c, "Interest 1", "Interest 1", "Interest should be Numeric", dgvError)

                                    End If

                                Next

                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others 1").ToString.Trim = "" Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others 1") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others 1")).IndexOf(",") > 0 Then
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others 1") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others 1")).Replace(",", "")
                                End If
                                For E = 0 To DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others 1").ToString.Length - 1

                                    If Char.IsDigit(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others 1").ToString.Substring(E, 1)) = False Then
                                        AddGridText(c, "Others 1", "Others 1", "Others should be Numeric", dgvError)

                                    End If

                                Next

                                ' Val is used with no rounding, so the total must match exactly.
                                ' TDS 1000, surcharge 100, cess 30, interest 0 and others 0
                                ' require 1130. Interest 1 and Others 1 are not part of the sum.
                                If Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Total Tax Deposited").ToString) = Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("TDS (Income Tax)").ToString) + Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Surcharge").ToString) + Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Education cess").ToString) + Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Interest").ToString) + Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(c).Item("Others").ToString) Then
                                Else
                                    AddGridText(c, "Total Tax deposited", "Total Tax deposited", "Mismatch in total calculation", dgvError)
                                End If
                                pbr.Value = c
                            Next

                    End Select
                ' Salary rows are matched to saved deductees through column 0, column 1 or both,
                ' and checked for an earlier import in this year and for duplicates within the
                ' sheet. Each derived column is then compared with the sum of the columns it comes
                ' from.
                Case "SALARY"
                    checkMaxLength1()

                    Dim eMailid As New GenricClass.eMailid
                    Dim EmpSrNo As String
                    Dim EmpCode As String
                    ' OrgType A and S are the types allowed a value in column 7 (333A).
                    Dim formatNsdl As String = Convert.ToString(ClsDLDataManager.GetScalarValue("Select OrgType from OrganizationMaster where OrgID = '" & My.Settings.gCurrentOrgID.ToString & "'"))
                    ' EMPCODE is given the alias [EMP CODE], so DtEmp filters use the same
                    ' bracketed name as the filters on the sheet.
                    Dim ST As String = "Select DeducteeID,Deducteecode,pan,EMPCODE as [EMP CODE] from deducteemaster where  OrgID = '" & My.Settings.gCurrentOrgID.ToString & "'"
                    Dim DtEmp As DataTable = ClsDLDataManager.GetTable(ST, True)

                    ' These are the employees who already have salary saved for this financial
                    ' year. A match means the row was imported before.
                    Dim Q As String = "Select Empid from EmployeesalaryDetails where finyear = " & gCurrentFinyear & " and OrgID = '" & My.Settings.gCurrentOrgID.ToString & "'"
                    Dim DTsalary As DataTable = ClsDLDataManager.GetTable(Q, True)

                    For c = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' A row with both identifiers blank gets this message and, further down,
                        ' the "enter either" message as well.
                        If DSOrg.Tables(0).Rows(c).Item(0).ToString = "" And DSOrg.Tables(0).Rows(c).Item(1).ToString = "" Then
                            AddGridText(c, "PAN", "PAN", "PAN/EMP Sr. No. must be in Salary Sheet.", dgvError)
                        End If
                        EmpSrNo = DSOrg.Tables(0).Rows(c).Item(0).ToString
                        EmpCode = DSOrg.Tables(0).Rows(c).Item(1).ToString

                        Dim Sdr() As DataRow
                        Dim SD() As DataRow

                        ' With both identifiers present the lookup needs both to match. With only
                        ' one, it matches on that one.
                        If EmpSrNo <> "" And EmpCode <> "" Then

                            ' Both identifiers must match the same saved deductee. A PAN saved
                            ' under a different employee code is reported as missing.
                            If DtEmp.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("PAN"))) & "' and [EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("EMPCODE"))) & "'").Length = 0 Then
                                AddGridText(c, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If
                            Sdr = DtEmp.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("PAN"))) & "' and [EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("EMPCODE"))) & "'")
                            ' Only the first matching deductee, Sdr(0), is checked against the
                            ' saved salaries.
                            If Sdr.Length > 0 Then

                                ' A row is flagged when the matched deductee already has a salary
                                ' record for this financial year.
                                If DTsalary.Select("empid = '" & Sdr(0).Item("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(c, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If

                            End If
                            ' Every row that shares the identifier is flagged as a duplicate
                            ' within the sheet.
                            SD = DSOrg.Tables(0).Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("PAN"))) & "' and [EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("EMPCODE"))) & "'")
                            ' The current row always matches itself, so a count above 1 means at
                            ' least one other row shares the identifiers.
                            If SD.Length > 1 Then
                                AddGridText(c, "PAN", "PAN", "Duplicate PAN/EMP Sr. No. in Salary Sheet", dgvError)
                            End If

                        ElseIf EmpSrNo <> "" Then
                            ' In this branch only the EMPCODE cell is matched. The PAN cell is not
                            ' looked at.
                            If DtEmp.Select("[EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("EMPCODE"))) & "'").Length = 0 Then
                                AddGridText(c, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If
                            Sdr = DtEmp.Select("[EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("EMPCODE"))) & "'")
                            If Sdr.Length > 0 Then
                                If DTsalary.Select("empid = '" & Sdr(0).Item("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(c, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If
                            SD = DSOrg.Tables(0).Select("[EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("EMPCODE"))) & "'")
                            If SD.Length > 1 Then
                                AddGridText(c, "EMP CODE", "EMP CODE", "Duplicate EMP Sr. No. in Salary Sheet", dgvError)
                            End If
                        ElseIf EmpCode <> "" Then

                            ' In this branch only the PAN cell is matched. The EMPCODE cell is not
                            ' looked at.
                            If DtEmp.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("PAN"))) & "'").Length = 0 Then
                                AddGridText(c, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If
                            Sdr = DtEmp.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("PAN"))) & "'")
                            If Sdr.Length > 0 Then

                                If DTsalary.Select("empid = '" & Sdr(0).Item("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(c, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If
                            SD = DSOrg.Tables(0).Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("PAN"))) & "'")
                            If SD.Length > 1 Then
                                AddGridText(c, "PAN", "PAN", "Duplicate PAN in Salary Sheet", dgvError)
                            End If
                        ElseIf EmpSrNo = "" And EmpCode = "" Then
                            AddGridText(c, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)
                        End If

                        ' Columns 2 to 24 are the amounts compared below. Blanks become "0" so
                        ' that Val and CDbl succeed.
                        For i = 2 To 24
                            If DSOrg.Tables(0).Rows(c)(i).ToString = "" Then
                                DSOrg.Tables(0).Rows(c)(i) = "0"
                            End If
                        Next

                        ' Column 6 must equal columns 2 + 3 + 4 − 5 to two decimals. For example,
                        ' 500000 + 20000 + 0 − 10000 = 510000.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(6))), "0.00") <> Format(CDbl((Val(DSOrg.Tables(0).Rows(c)(2)) + Val(DSOrg.Tables(0).Rows(c)(3)) + Val(DSOrg.Tables(0).Rows(c)(4))) - Val(DSOrg.Tables(0).Rows(c)(5))), "0.00") Then
                            ' Format with "0.00" turns both sides into two-decimal text before
                            ' comparing them. 510000.004 and 510000 are equal, while 510000.01 is
                            ' flagged.
                            AddGridText(c, "332A+332B+332C-332D", "332A+332B+332C-332D", "Mismatch in sum Calculation", dgvError)

                        End If

                        Select Case formatNsdl
                            Case "A", "S"

                            Case Else
                                ' For other organisation types, any positive amount in column 7 is
                                ' flagged. Zero or a negative value passes.
                                If Val(DSOrg.Tables(0).Rows(c)(7)) > 0 Then
                                    AddGridText(c, "333A", "333A", "Not applicable for Non Govt organization type", dgvError)
                                End If
                        End Select

                        ' Column 9 must equal columns 7 + 8 to two decimals. For example 0 + 50000
                        ' must give 50000.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(9))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(7)) + Val(DSOrg.Tables(0).Rows(c)(8))), "0.00") Then
                            AddGridText(c, "333A+333B", "333A+333B", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 10 is column 6 minus column 9. Columns 9, 12 and 15 are the sums
                        ' checked next to it.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(10))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(6)) - Val(DSOrg.Tables(0).Rows(c)(9))), "0.00") Then
                            AddGridText(c, "334", "334", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 12 must equal columns 10 + 11 to two decimals.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(12))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(10)) + Val(DSOrg.Tables(0).Rows(c)(11))), "0.00") Then
                            AddGridText(c, "336", "336", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 15 must equal columns 13 + 14 to two decimals.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(15))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(13)) + Val(DSOrg.Tables(0).Rows(c)(14))), "0.00") Then
                            AddGridText(c, "339", "339", "Mismatch in Calculation", dgvError)
                        End If

                        If roundoffsalflag = True Then
                            ' nanarupee takes each remainder, and the second DivRem overwrites it,
                            ' so only the two quotients are compared. CInt rounds halves to even
                            ' before the division.
                            Dim nanarupee As Integer
                            ' When round-off is on, a row is flagged only if the two-decimal text
                            ' differs and the quotients by 10 also differ. 12345 and 12347 both
                            ' give 1234, so this check passes them.
                            If Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(16))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(12)) - Val(DSOrg.Tables(0).Rows(c)(15))), "0.00") And (System.Math.DivRem(CInt(DSOrg.Tables(0).Rows(c)(16)), 10, nanarupee) <> System.Math.DivRem(CInt(DSOrg.Tables(0).Rows(c)(12) - DSOrg.Tables(0).Rows(c)(15)), 10, nanarupee)) Then
                                AddGridText(c, "340", "340", "Mismatch in sum Calculation", dgvError)
                            End If
                        Else
                            ' Without round-off the test is exact on the Val values, with no
                            ' formatting, so 12345.004 against 12345 is flagged.
                            If Not (Val(DSOrg.Tables(0).Rows(c)(16)) = Val(DSOrg.Tables(0).Rows(c)(12)) - Val(DSOrg.Tables(0).Rows(c)(15))) Then
                                AddGridText(c, "340", "340", "Mismatch in sum Calculation", dgvError)
                            End If
                        End If

                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(16))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(12)) - Val(DSOrg.Tables(0).Rows(c)(15))), "0.00") Then
                            AddGridText(c, "340", "340", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 22 must equal columns 17 + 18 + 19 + 20 − 21. Column 24 below is
                        ' column 22 minus column 23.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(22))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(17)) + Val(DSOrg.Tables(0).Rows(c)(18)) + Val(DSOrg.Tables(0).Rows(c)(19)) + Val(DSOrg.Tables(0).Rows(c)(20)) - Val(DSOrg.Tables(0).Rows(c)(21))), "0.00") Then
                            AddGridText(c, "345", "345", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 24 must equal column 22 minus column 23 to two decimals.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(24))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(c)(22)) - Val(DSOrg.Tables(0).Rows(c)(23))), "0.00") Then
                            AddGridText(c, "347", "347", "Mismatch in sum Calculation", dgvError)
                        End If
                        pbr.Value = c
                    Next
                ' Allowance rows are matched to a saved deductee. Their amounts are summed per
                ' employee and must equal the Allowance of a salary record saved for the year, and
                ' an allowance row already saved for that record marks the import as a repeat.
                ' Every row issues its own database queries.
                Case "ALLOWANCES"
                    checkMaxLength()

                    Dim eMailid As New GenricClass.eMailid
                    ' These are Object so that they can hold whatever GetScalarValue returns and
                    ' be compared with empty strings through late binding.
                    Dim PAN, EmpCode, QRY1, str, StrID As Object
                    Dim StrTan As String
                    PAN = ""
                    EmpCode = ""
                    QRY1 = ""
                    str = ""
                    StrID = ""
                    StrTan = ""
                    Dim Sdr() As DataRow = Nothing
                    ' Allowd is an Integer, so each sum is rounded to whole units before it is
                    ' written into the salary query.
                    Dim Allowd As Integer = 0

                    For c = 0 To DSOrg.Tables(0).Rows.Count - 1

                        ' Column 3 is the amount summed below, so a blank or DBNull is set to 0
                        ' first.
                        If DSOrg.Tables(0).Rows(c).Item(3).ToString = "" Or IsDBNull(DSOrg.Tables(0).Rows(c).Item(3)) Then
                            DSOrg.Tables(0).Rows(c).Item(3) = 0
                        End If

                        ' PAN holds column 0 and is matched against EMPCODE through Val. EmpCode
                        ' holds column 1 and is matched against pan.
                        PAN = DSOrg.Tables(0).Rows(c).Item(0).ToString
                        EmpCode = DSOrg.Tables(0).Rows(c).Item(1).ToString
                        ' Val reads the leading digits of column 0, so "007" looks up EMPCODE 7
                        ' and "A12" looks up 0.
                        If PAN <> "" And EmpCode <> "" Then

                            ' Apostrophes in column 1 are doubled so that the value stays inside
                            ' the SQL quotes.
                            QRY1 = "Select DeducteeID from deducteemaster where EMPCODE=" & Val(PAN) & " and pan ='" & Replace(EmpCode, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"

                            ' All sheet rows for the same employee are summed. Rows of 1500 and
                            ' 2500 give 4000, which must equal the saved Allowance. Allowd is an
                            ' Integer, so fractions are rounded.
                            Sdr = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("Employee Serial No"))) & "' and [EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("EMP PAN NO"))) & "'")

                            Allowd = 0
                            For Each DR As DataRow In Sdr
                                ' Column 3 of each matching row is added as it stands, with DBNull
                                ' counted as 0.
                                Allowd = Allowd + If(IsDBNull(DR.ItemArray(3)), 0, DR.ItemArray(3))
                            Next
                            ' str receives the DeducteeID found by the query above. It is then
                            ' used as the Empid in the salary query.
                            str = ClsDLDataManager.GetScalarValue(QRY1)
                            ' Only a salary record with exactly this Allowance yields a Salaryid.
                            ' If the rows sum to 4000, only a saved Allowance of 4000 matches. Any
                            ' other amount leaves StrID without a Salaryid, and the amount message
                            ' follows.
                            QRY1 = "select Salaryid from EmployeesalaryDetails where Allowance=" & Allowd & " and Empid ='" & str & "'  and  finyear = " & gCurrentFinyear & "and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"
                            StrID = ClsDLDataManager.GetScalarValue(QRY1)

                            ' Finding an allowance row for the matched salary record means the
                            ' allowances were imported before.
                            QRY1 = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where dr.Salaryid = '" & StrID & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString & "'" & " and  dr.finyear = " & gCurrentFinyear
                            StrTan = ClsDLDataManager.GetScalarValue(QRY1)


                        ElseIf PAN <> "" Then
                            QRY1 = "Select DeducteeID from deducteemaster where EMPCODE = " & Val(PAN) & " and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"

                            Sdr = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("Employee Serial No"))) & "'")

                            Allowd = 0
                            For Each DR As DataRow In Sdr
                                Allowd = Allowd + If(IsDBNull(DR.ItemArray(3)), 0, DR.ItemArray(3))
                            Next
                            str = ClsDLDataManager.GetScalarValue(QRY1)
                            QRY1 = "select Salaryid from EmployeesalaryDetails where Allowance=" & Allowd & " and Empid ='" & str & "'  and  finyear = " & gCurrentFinyear
                            StrID = ClsDLDataManager.GetScalarValue(QRY1)

                            QRY1 = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where ea.Salaryid = '" & StrID & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString & "'" & " and  dr.finyear = " & gCurrentFinyear
                            StrTan = ClsDLDataManager.GetScalarValue(QRY1)
                        ElseIf EmpCode <> "" Then
                            ' When only column 1 is filled, the deductee is found by PAN alone,
                            ' and the sum covers every sheet row with the same EMP PAN NO.
                            QRY1 = "Select DeducteeID from deducteemaster where pan ='" & Replace(EmpCode, "'", "''") & "'  and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"

                            Sdr = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("EMP PAN NO"))) & "'")

                            Allowd = 0
                            ' This loop skips DBNull with an explicit test instead of If(). The
                            ' sum is the same as in the other two branches.
                            For Each DR As DataRow In Sdr
                                If IsDBNull(DR.ItemArray(3)) = True Then
                                    '' Do nothing
                                Else
                                    Allowd = Allowd + DR.ItemArray(3)
                                End If
                            Next
                            str = ClsDLDataManager.GetScalarValue(QRY1)
                            QRY1 = "select Salaryid from EmployeesalaryDetails where Allowance=" & Allowd & " and Empid ='" & str & "'  and  finyear = " & gCurrentFinyear
                            StrID = ClsDLDataManager.GetScalarValue(QRY1)

                            QRY1 = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where dr.Salaryid = '" & StrID & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString & "'" & " and  dr.finyear = " & gCurrentFinyear
                            StrTan = ClsDLDataManager.GetScalarValue(QRY1)

                        ElseIf PAN = "" And EmpCode = "" Then
                            AddGridText(c, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)
                        End If

                        ' StrTan and StrID keep their values from the previous row when none of
                        ' the branches above ran for this row.
                        If StrTan <> "" Then
                            AddGridText(c, "EMP PAN NO", "EMP PAN NO", "Allowances Record already imported", dgvError)
                        End If
                        If StrID = "" Then
                            AddGridText(c, "EMP PAN NO", "EMP PAN NO", "Allowances Amount is not match with Salary Record", dgvError)
                        End If
                        ' The three checks are independent of each other. A row whose deductee is
                        ' not found can also get the amount message, because no salary record
                        ' matches the Empid the queries used.
                        If str = "" Then
                            AddGridText(c, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Sr. No. is not exists in Data Bank", dgvError)
                        End If

                    Next
                ' Rows of this type are matched to a deductee in the same way as allowances. Their
                ' column 6 amounts are summed per employee and compared with the saved CapVI, and
                ' the section and description are checked against the lists returned by Section()
                ' and Desc().
                Case "DEDUCTIONS VIA 80C,80CCC,80CCD"
                    checkMaxLength()

                    Dim I As Integer
                    Dim eMailid As New GenricClass.eMailid
                    Dim PAN, EmpCode, QRY1, StrID, str As Object
                    Dim StrDeduc As String
                    PAN = ""
                    EmpCode = ""
                    QRY1 = ""
                    StrID = ""
                    str = ""
                    StrDeduc = ""
                    Dim Sdr() As Object = Nothing
                    Dim SD() As DataRow = Nothing
                    Dim Deduc As Integer = 0
                    ' Section() and Desc() are called once, before the loop. Only the first table
                    ' of each returned DataSet is filtered.
                    Dim DtSection As DataSet = Section()
                    Dim DtDesc As DataSet = Desc()

                    For c = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' Columns 4 to 6 hold the amounts; blanks become "0" before column 6 is
                        ' summed.
                        For I = 4 To 6
                            If DSOrg.Tables(0).Rows(c).Item(I).ToString = "" Then
                                DSOrg.Tables(0).Rows(c).Item(I) = "0"
                            End If
                        Next
                        PAN = DSOrg.Tables(0).Rows(c).Item(0).ToString
                        EmpCode = DSOrg.Tables(0).Rows(c).Item(1).ToString
                        If PAN <> "" And EmpCode <> "" Then

                            QRY1 = "Select DeducteeID from deducteemaster where EMPCODE=" & Val(PAN) & " and pan ='" & Replace(EmpCode, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"

                            Sdr = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("Employee Serial No"))) & "' and [EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("EMP PAN NO"))) & "'")

                            Deduc = 0
                            For Each DR2 As DataRow In Sdr
                                ' Column 6 of each matching row is added to the Integer Deduc, so
                                ' fractional amounts are rounded as they are summed.
                                Deduc = Deduc + DR2.ItemArray(6)
                            Next
                            ' StrID is the DeducteeID of the matched employee. Both queries that
                            ' follow use it as Empid.
                            StrID = ClsDLDataManager.GetScalarValue(QRY1)

                            ' CapVI is the Chapter VI-A total saved for the employee; the sheet
                            ' total per employee is compared with it below.
                            QRY1 = "select CapVI from EmployeesalaryDetails where Empid ='" & StrID & "'  and  finyear = " & gCurrentFinyear
                            str = ClsDLDataManager.GetScalarValue(QRY1)
                            ' Any saved deduction outside the 'others' section counts as already
                            ' imported.
                            QRY1 = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & StrID & "'   and [Section] not like 'others' and  dr.finyear = " & gCurrentFinyear
                            StrDeduc = ClsDLDataManager.GetScalarValue(QRY1)

                        ElseIf PAN <> "" Then

                            QRY1 = "Select DeducteeID from deducteemaster where EMPCODE = " & Val(PAN) & " and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"

                            Sdr = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("Employee Serial No"))) & "'")

                            Deduc = 0
                            For Each DR2 As DataRow In Sdr
                                Deduc = Deduc + DR2.ItemArray(6)
                            Next
                            StrID = ClsDLDataManager.GetScalarValue(QRY1)

                            QRY1 = "select CapVI from EmployeesalaryDetails where Empid ='" & StrID & "'  and  finyear = " & gCurrentFinyear
                            str = ClsDLDataManager.GetScalarValue(QRY1)
                            QRY1 = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & StrID & "'   and [Section] not like 'others' and  dr.finyear = " & gCurrentFinyear
                            StrDeduc = ClsDLDataManager.GetScalarValue(QRY1)
                        ElseIf EmpCode <> "" Then
                            QRY1 = "Select DeducteeID from deducteemaster where pan ='" & Replace(EmpCode, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"
                            StrID = ClsDLDataManager.GetScalarValue(QRY1)

                            Sdr = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("EMP PAN NO"))) & "'")

                            Deduc = 0
                            For Each DR2 As DataRow In Sdr
                                Deduc = Deduc + DR2.ItemArray(6)
                            Next

                            QRY1 = "select CapVI from EmployeesalaryDetails where Empid ='" & StrID & "'  and  finyear = " & gCurrentFinyear
                            str = ClsDLDataManager.GetScalarValue(QRY1)
                            QRY1 = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & StrID & "'  and [Section] not like 'others' and  dr.finyear = " & gCurrentFinyear
                            StrDeduc = ClsDLDataManager.GetScalarValue(QRY1)
                        ElseIf PAN = "" And EmpCode = "" Then
                            AddGridText(c, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)
                        End If
                        If StrDeduc <> "" Then
                            AddGridText(c, "EMP PAN NO", "EMP PAN NO", "Deductions Record already imported", dgvError)
                        End If
                        ' The amount is compared only when the saved CapVI is below 100000. Larger
                        ' saved values skip the comparison.
                        If str < 100000 Then
                            ' str holds the saved CapVI as an Object and is compared numerically
                            ' with Deduc. A saved 45000 against sheet rows of 30000 and 10000,
                            ' which sum to 40000, is flagged.
                            If str <> Deduc Then
                                AddGridText(c, "EMP PAN NO", "EMP PAN NO", "Deductions Amount is not macth with Salary Record", dgvError)
                            End If
                        End If
                        If StrID = "" Then
                            AddGridText(c, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Sr. No. is not exists in Data Bankr", dgvError)
                        End If

                        ' The section and description must each match an entry in the first table
                        ' of the datasets returned by Section() and Desc().
                        SD = DtSection.Tables(0).Select("Section='" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("SECTION"))) & "'")
                        If SD.Length < 1 Then
                            AddGridText(c, "Section", "Section", "Section in Deduction VI A is not match as per structure.", dgvError)
                        End If
                        ' Apostrophes in the description are doubled before trimming, so a
                        ' description that contains one stays inside the quotes of the filter.
                        SD = DtDesc.Tables(0).Select("DESCRIPTION ='" & LTrim(RTrim(Replace(DSOrg.Tables(0).Rows(c).Item("DESCRIPTION"), "'", "''"))) & "'")
                        If SD.Length < 1 Then
                            AddGridText(c, "DESCRIPTION", "DESCRIPTION", "Description in Deduction VI A is not match as per structure.", dgvError)
                        End If
                    Next
                ' This branch identifies employees the same way as the previous one, but sums
                ' column 5 and needs a saved salary row whose OTH equals that sum. Deductions
                ' already saved under the others section mark a repeat import, and column 2 must
                ' appear in the list returned by OthSection().
                Case "DEDUCTIONS OTHER VIA"
                    checkMaxLength()

                    Dim J As Integer
                    Dim eMailid As New GenricClass.eMailid
                    Dim PAN, EmpCode, QRY1, StrID, str As Object
                    Dim StrDeduc As String
                    PAN = ""
                    EmpCode = ""
                    QRY1 = ""
                    StrID = ""
                    str = ""
                    StrDeduc = ""
                    Dim Sdr() As Object = Nothing
                    Dim SD() As DataRow = Nothing
                    Dim Deduc As Integer = 0
                    Dim DtSection As DataSet = OthSection()

                    For c = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' Columns 3 to 5 hold the amounts; blanks become "0" before column 5 is
                        ' summed.
                        For J = 3 To 5
                            If DSOrg.Tables(0).Rows(c).Item(J).ToString = "" Then
                                DSOrg.Tables(0).Rows(c).Item(J) = "0"
                            End If
                        Next
                        PAN = DSOrg.Tables(0).Rows(c).Item(0).ToString
                        EmpCode = DSOrg.Tables(0).Rows(c).Item(1).ToString
                        If PAN <> "" And EmpCode <> "" Then

                            QRY1 = "Select DeducteeID from deducteemaster where EMPCODE=" & Val(PAN) & " and pan ='" & Replace(EmpCode, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"

                            Sdr = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("Employee Serial No"))) & "' and [EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("EMP PAN NO"))) & "'")

                            Deduc = 0
                            For Each DR3 As DataRow In Sdr
                                ' Column 5 of each matching row is added to the Integer Deduc,
                                ' which rounds fractions. The whole-number total then goes into
                                ' the OTH query.
                                Deduc = Deduc + DR3.ItemArray(5)
                            Next
                            StrID = ClsDLDataManager.GetScalarValue(QRY1)
                            ' A saved salary row whose OTH equals the summed column 5 must exist,
                            ' or the row is flagged as a mismatch.
                            QRY1 = "select orgid from EmployeesalaryDetails where OTH=" & Deduc & " and Empid ='" & StrID & "'  and  finyear = " & gCurrentFinyear
                            str = ClsDLDataManager.GetScalarValue(QRY1)
                            ' Deductions already saved under the 'others' section count as already
                            ' imported.
                            QRY1 = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & StrID & "'  and [Section] like 'others'and  dr.finyear = " & gCurrentFinyear
                            StrDeduc = ClsDLDataManager.GetScalarValue(QRY1)
                        ElseIf PAN <> "" Then
                            QRY1 = "Select DeducteeID from deducteemaster where EMPCODE = " & Val(PAN) & " and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"

                            Sdr = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("Employee Serial No"))) & "'")

                            Deduc = 0
                            For Each DR3 As DataRow In Sdr
                                Deduc = Deduc + DR3.ItemArray(5)
                            Next
                            StrID = ClsDLDataManager.GetScalarValue(QRY1)
                            QRY1 = "select orgid from EmployeesalaryDetails where OTH=" & Deduc & " and Empid ='" & StrID & "'  and  finyear = " & gCurrentFinyear
                            str = ClsDLDataManager.GetScalarValue(QRY1)
                            QRY1 = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & StrID & "'  and [Section] like 'others'and  dr.finyear = " & gCurrentFinyear
                            StrDeduc = ClsDLDataManager.GetScalarValue(QRY1)
                        ElseIf EmpCode <> "" Then
                            QRY1 = "Select DeducteeID from deducteemaster where pan ='" & Replace(EmpCode, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'"

                            Sdr = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(c).Item("EMP PAN NO"))) & "'")

                            StrID = ClsDLDataManager.GetScalarValue(QRY1)

                            Deduc = 0
                            For Each DR3 As DataRow In Sdr
                                Deduc = Deduc + DR3.ItemArray(5)
                            Next
                            QRY1 = "select orgid from EmployeesalaryDetails where OTH = " & Deduc & " and Empid ='" & StrID & "'  and  finyear = " & gCurrentFinyear
                            str = ClsDLDataManager.GetScalarValue(QRY1)
                            QRY1 = "Select distinct dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & StrID & "' and [Section] like 'others'and  dr.finyear = " & gCurrentFinyear
                            StrDeduc = ClsDLDataManager.GetScalarValue(QRY1)
                        ElseIf PAN = "" And EmpCode = "" Then
                            AddGridText(c, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)
                        End If
                        If StrDeduc <> "" Then
                            AddGridText(c, "EMP PAN NO", "EMP PAN NO", "Allowance already imported", dgvError)
                        End If
                        If str = "" Then
                            AddGridText(c, "EMP PAN NO", "EMP PAN NO", "Deductions Amount is not macthed with Salary Master", dgvError)
                        End If
                        If StrID = "" Then
                            AddGridText(c, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Code is exists in Data Bank", dgvError)
                        End If


                        ' Column 2 must match an entry in OtherSections of the dataset returned by
                        ' OthSection().
                        SD = DtSection.Tables(0).Select("OtherSections ='" & LTrim(RTrim(Replace(DSOrg.Tables(0).Rows(c).Item(2), "'", "''"))) & "'")
                        ' Column 2 is read by position, trimmed, and has its apostrophes doubled.
                        ' It must equal an OtherSections entry exactly, subject only to the
                        ' table's case setting.
                        If SD.Length < 1 Then
                            AddGridText(c, "SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", "SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", "Section details not match with master given.", dgvError)
                        End If

                    Next

            End Select

            ' The progress bar is reset only on normal completion and in the Catch.
            pbr.Value = 0
        Catch ex As Exception
            ' Messages added before the failure stay in dgvError, and the remaining rows are not
            ' checked.
            getErrorMsg()

            ' Resetting the bar here as well keeps it from staying at the row where the failure
            ' happened.
            pbr.Value = 0
        End Try
    End Sub


End Class

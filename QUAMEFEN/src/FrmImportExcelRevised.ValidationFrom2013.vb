' Checks the rows of an Excel sheet, already loaded into a DataSet, against the rules for one
' import type, and lists every problem in a Telerik grid through AddGridText before anything is
' saved. ValidateExcelData2013 picks one branch by the form field sImpType. Each branch loads the
' lookup data it needs from the database once, through getTable or getScalarValue, then walks the
' sheet row by row and moves the form's progress bar pbr as it goes. The branches read form-level
' state that is never set here: the selected financial year, quarter and form code
' (gCurrentFinyear, gCurrentQuarter, gCurrentFormCode), the current organisation in My.Settings,
' and roundoffsalflag for salary sheets. EmpCodeLiteral turns an employee code into a SQL literal
' for the allowance and deduction queries. Option Compare Text makes every =, <> and Select Case
' string test here ignore case, so "male", "Pannotavbl" and "june" match their upper-case forms.
Option Compare Text
Imports System.Data
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.OleDb
Imports System.Globalization
Imports Telerik.WinControls.UI
Imports GenricClass

Partial Public Class FrmImportExcelRevised
    Inherits RadForm

    ''' <summary>
    ''' Checks the sheet in DSOrg for the import type held in sImpType and adds one entry to
    ''' dgvError for each problem it finds. It does not stop at the first error. A row can collect
    ''' several entries, and one bad value can raise more than one. Besides checking, most branches
    ''' also rewrite cells in DSOrg: blank amounts become 0, commas are removed, and FormCode,
    ''' DeducteeID and other columns are filled in. Whatever imports the data afterwards must
    ''' therefore read this same DataSet, not a fresh copy of the sheet.
    ''' </summary>
    Public Sub ValidateExcelData2013(ByVal DSOrg As System.Data.DataSet, ByRef dgvError As RadGridView)
        ' Set for each challan in the TRANSACTION branch from the TotalAmount of the matching
        ' challan row. It is zeroed before each lookup, so a serial with no challan row never
        ' inherits the previous challan's total.
        Dim TotalTaxDeposit As Double
        Dim usergroup As Integer = 0
        Dim flaggroup As Boolean = False
        ' Entries from an earlier run are removed before any checks are added.
        dgvError.Rows.Clear()
        ' Used only in the TRANSACTION branch. Both values are overwritten for each row just
        ' before the tax-versus-payment test, so nothing carries over from an earlier row.
        Dim dintTotTaxDeduct As Double = 0.0
        Dim dintPaymentAmount As Double = 0.0
        Try

            pbr.Minimum = 0
            ' pbr.Value is set to each row index in turn, so the maximum is the last index, not
            ' the row count.
            pbr.Maximum = DSOrg.Tables(0).Rows.Count - 1
            '=================================
            Select Case sImpType
                ' sImpType is matched without regard to case because of Option Compare Text. A
                ' value that matches no case checks nothing, adds no entry and falls through to
                ' the progress bar reset. This branch checks deductee rows for required fields,
                ' the state list, gender, pin code, PAN format, birth and joining dates, and
                ' duplicates against the deductees already saved for the organisation.
                Case "DEDUCTEE"
                    ' The length check runs before any row is read. DEDUCTEE, Others, DEPOSIT,
                    ' ALLOWANCES and both deduction branches call checkMaxLength. TRANSACTION
                    ' calls checkMaxLength2 and SALARY calls checkMaxLength1.
                    checkMaxLength()
                    Dim ClmDeductee As New eMailid
                    Dim dtDeductee As New DataTable
                    ' All deductees of the organisation are loaded once, so each row's duplicate
                    ' check runs in memory.
                    dtDeductee = getTable("select PAN,FirstName from DeducteeMaster where OrgID = '" & My.Settings.gCurrentOrgID & "'")
                    ' DEDUCTEE and Others test the PAN format through PANDeductee.Panformatcheck.
                    ' TRANSACTION uses the Panformatcheck of the PAN class instead.
                    Dim clsPan As New PANDeductee
                    Dim dtstate As New DataTable
                    Dim dtgen As New DataTable
                    dtstate = getTable("select order1,text from pickcode where pickcode = 18")
                    dtgen = getTable("select order1,text from pickcode where pickcode = 4")
                    'dgvError
                    For i = 0 To DSOrg.Tables(0).Rows.Count - 1
                        If DSOrg.Tables(0).Rows(i).RowState <> DataRowState.Deleted Then
                            ' ToString turns a DBNull cell into an empty string, so after Trim a
                            ' missing value and a cell of spaces both count as blank.
                            If DSOrg.Tables(0).Rows(i).Item("Name").ToString().Trim = "" Then
                                AddGridText(i, "Name", "Name", "Name cannot be Blank", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(i).Item("State").ToString().Trim = "" Then
                                AddGridText(i, "State", "State", "State cannot be Blank", dgvError)
                            End If
                            ' State is matched against the pickcode 4 list in dtgen. This also
                            ' runs for a blank State, which then gets two entries.
                            If dtgen.Select("text = '" & DSOrg.Tables(0).Rows(i).Item("State") & "'").Length = 0 Then
                                AddGridText(i, "State", "State", "Please check State in Excel sheet You have entered " & DSOrg.Tables(0).Rows(i).Item("State") & ".", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(i).Item("Gender").ToString().Trim = "" Then
                                AddGridText(i, "Gender", "Gender", "Gender cannot be Blank", dgvError)
                            ElseIf DSOrg.Tables(0).Rows(i).Item("Gender").ToString().Trim.ToUpper <> "MALE" And DSOrg.Tables(0).Rows(i).Item("Gender").ToString().Trim.ToUpper <> "FEMALE" Then
                                AddGridText(i, "Gender", "Gender", "Please check Gender in Excel sheet You have entered " & DSOrg.Tables(0).Rows(i).Item("Gender") & ".", dgvError)

                            End If
                            ' "0" and blank both count as no pin code. Any other value must be
                            ' exactly 6 characters, and only the length is checked.
                            If DSOrg.Tables(0).Rows(i).Item("PinCode").ToString().Trim <> "0" Then
                                ' Len counts characters, not digits. "ABCDEF" passes this test,
                                ' while "40001" has five characters and is reported.
                                If Len(DSOrg.Tables(0).Rows(i).Item("PinCode").ToString().Trim) > 0 And Len(DSOrg.Tables(0).Rows(i).Item("PinCode").ToString().Trim) <> 6 Then
                                    AddGridText(i, "Pin Code", "PinCode", "Invalid PinCode", dgvError)
                                End If
                            End If
                            If (DSOrg.Tables(0).Rows(i).Item("PAN").ToString().Trim = "") Then
                                AddGridText(i, "PAN", "PAN", "PAN cannot be left Blank", dgvError)
                            End If
                            ' This format check runs whatever the blank test found, so a blank PAN
                            ' also goes through Panformatcheck. The PAN is upper-cased but not
                            ' trimmed here, whereas the Others branch trims it first.
                            If (clsPan.Panformatcheck(UCase(DSOrg.Tables(0).Rows(i).Item("PAN").ToString()))) = False Then
                                AddGridText(i, "PAN", "PAN", "Invalid PAN", dgvError)
                            End If
                            ' Set only when the birth date parses and is before today. The
                            ' joining-date order is compared only in that case.
                            Dim bValiddateofbirth As Boolean = False
                            If (DSOrg.Tables(0).Rows(i).Item("DateofBirth").ToString().Trim = "") Then
                                AddGridText(i, "Date of Birth", "DateofBirth", "Date of Birth cannot be Blank", dgvError)
                            Else
                                ' IsDate judges the raw cell, while the comparisons go through
                                ' ConvertDateForSQL and CDate. Birth date and joining date use the
                                ' same conversion, so their order test compares like with like.
                                If IsDate(DSOrg.Tables(0).Rows(i).Item("DateofBirth")) = False Then
                                    AddGridText(i, "Date of Birth", "DateofBirth", "Invalid Date of Birth.", dgvError)
                                Else
                                    ' Today's date itself is rejected because the test is >=.
                                    If CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(i).Item("DateofBirth"))) >= Now.Date Then
                                        AddGridText(i, "Date of Birth", "DateofBirth", "Date of Birth can not be greater than or equal to current date.", dgvError)
                                    Else
                                        bValiddateofbirth = True
                                    End If
                                End If
                            End If
                            If (DSOrg.Tables(0).Rows(i).Item("DateofJoining").ToString().Trim = "") Then
                                AddGridText(i, "Date of Joining", "DateofJoining", "Date of Joining cannot be Blank", dgvError)
                            Else
                                If IsDate(DSOrg.Tables(0).Rows(i).Item("DateofJoining")) = False Then
                                    AddGridText(i, "Date of Joining", "DateofJoining", "Invalid Date of Joining.", dgvError)
                                Else
                                    ' Joining date follows the birth-date pattern. A blank value,
                                    ' an unparseable value and a date of today or later each add
                                    ' one entry and stop further checks of this column.
                                    If CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(i).Item("DateofJoining"))) >= Now.Date Then
                                        AddGridText(i, "Date of Joining", "DateofJoining", "Date of Joining can not be greater than or equal to current date.", dgvError)
                                    Else
                                        ' Example: a birth date of 01/01/1990 and a joining date
                                        ' of 01/01/1990 are equal, so the >= test reports the row.
                                        ' A joining date one day later passes.
                                        If bValiddateofbirth = True Then
                                            If CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(i).Item("DateofBirth"))) >= CDate(ConvertDateForSQL(DSOrg.Tables(0).Rows(i).Item("DateofJoining"))) Then
                                                AddGridText(i, "Date of Joining", "DateofJoining", "Date of Birth can not be greater than or equal to date of joining.", dgvError)
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                            ' Designation only has to be non-blank. Its text is not matched
                            ' against any list.
                            If (DSOrg.Tables(0).Rows(i).Item("Designation").ToString().Trim = "") Then
                                AddGridText(i, "Designation", "Designation", "Designation cannot be Blank", dgvError)
                            End If
                            ' LTrim and RTrim strip spaces at both ends, so " pannotavbl " still
                            ' counts as a placeholder under the text compare.
                            Dim strValidatePan As String = Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))
                            Dim PanNo As String
                            ' The three placeholder values never count as duplicates.
                            If UCase(strValidatePan) = "PANNOTAVBL" Or UCase(strValidatePan) = "PANAPPLIED" Or UCase(strValidatePan) = "PANINVALID" Then
                                PanNo = ""
                            Else
                                ' A duplicate needs both the same PAN and the same first name.
                                ' Apostrophes in the name are doubled so the filter stays valid.
                                Dim dvrow() As DataRow = dtDeductee.Select("pan='" & DSOrg.Tables(0).Rows(i).Item("pan").ToString().Trim & "' and firstname='" & Replace(DSOrg.Tables(0).Rows(i).Item("Name").ToString, "'", "''") & "'")
                                If dvrow.Length >= 1 Then
                                    AddGridText(i, "PAN", "PAN", "Deductee Name Already Exists with Same Pan, Name or PAN of Deductee should be diffrent", dgvError)
                                End If
                            End If
                        End If
                        ' Set for every index, deleted rows included, so the bar reaches its
                        ' maximum, the last index, when the loop ends.
                        pbr.Value = i

                    Next

                ' Checks the deductee rows of the Others sheet. It uses the same name, state, pin
                ' code and PAN rules as DEDUCTEE, without gender, dates and designation. It adds a
                ' duplicate test on PAN alone and a check of the recipient type against pickcode
                ' 18.
                Case "Others"
                    checkMaxLength()
                    Dim ClmDeductee As New eMailid
                    Dim dtDeductee As New DataTable
                    Dim clsPan As New PANDeductee
                    dtDeductee = getTable("select PAN,FirstName from DeducteeMaster where OrgID = '" & My.Settings.gCurrentOrgID & "'")
                    Dim dtstate As New DataTable
                    Dim dtgen As New DataTable
                    dtstate = getTable("select order1,text from pickcode where pickcode = 18")
                    dtgen = getTable("select order1,text from pickcode where pickcode = 4")

                    'dgvError
                    For i = 0 To DSOrg.Tables(0).Rows.Count - 1
                        If DSOrg.Tables(0).Rows(i).RowState <> DataRowState.Deleted Then
                            ' Name, State and pin code checks repeat the DEDUCTEE rules exactly,
                            ' including the two entries for a blank State.
                            If DSOrg.Tables(0).Rows(i).Item("Name").ToString().Trim = "" Then
                                AddGridText(i, "Name", "Name", "Name cannot be Blank", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(i).Item("State").ToString().Trim = "" Then
                                AddGridText(i, "State", "State", "State cannot be Blank", dgvError)
                            End If
                            If dtgen.Select("text = '" & DSOrg.Tables(0).Rows(i).Item("State") & "'").Length = 0 Then
                                AddGridText(i, "State", "State", "Please check State in Excel sheet You have entered " & DSOrg.Tables(0).Rows(i).Item("State") & ".", dgvError)
                            End If

                            If DSOrg.Tables(0).Rows(i).Item("PinCode").ToString().Trim <> "0" Then
                                If Len(DSOrg.Tables(0).Rows(i).Item("PinCode").ToString().Trim) > 0 And Len(DSOrg.Tables(0).Rows(i).Item("PinCode").ToString().Trim) <> 6 Then
                                    AddGridText(i, "Pin Code", "PinCode", "Invalid PinCode", dgvError)
                                End If
                            End If
                            If (DSOrg.Tables(0).Rows(i).Item("PAN").ToString().Trim = "") Then
                                AddGridText(i, "PAN", "PAN", "PAN cannot be left Blank", dgvError)
                            End If
                            ' Here the PAN is trimmed before the format check, so surrounding
                            ' spaces alone do not make it fail.
                            If (clsPan.Panformatcheck(UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN").ToString())))) = False) Then
                                AddGridText(i, "PAN", "PAN", "Invalid PAN", dgvError)
                            End If
                            ' Unlike the DEDUCTEE case, any existing deductee with the same PAN is
                            ' reported here, whatever the name. A row matching both PAN and name
                            ' gets this entry and the one below.
                            If UCase(DSOrg.Tables(0).Rows(i).Item("PAN").ToString()) <> "PANNOTAVBL" And UCase(DSOrg.Tables(0).Rows(i).Item("PAN").ToString()) <> "PANAPPLIED" And UCase(DSOrg.Tables(0).Rows(i).Item("PAN").ToString()) <> "PANINVALID" Then
                                Dim dvrow() As DataRow
                                dvrow = dtDeductee.Select("pan ='" & DSOrg.Tables(0).Rows(i).Item("pan").ToString() & "'")
                                If dvrow.Length > 0 Then
                                    AddGridText(i, "PAN", "PAN", "Deductee already exists with Same PAN. Deductee should be diffrent. Kindly Check", dgvError)
                                End If
                            End If
                            Dim bChkPan As Boolean = False
                            Dim strValidatePan As String = Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))
                            Dim PanNo As String = ""
                            If UCase(strValidatePan) = "PANNOTAVBL" Or UCase(strValidatePan) = "PANAPPLIED" Or UCase(strValidatePan) = "PANINVALID" Then
                                PanNo = ""
                            Else
                                Dim dvrow() As DataRow = dtDeductee.Select("pan='" & DSOrg.Tables(0).Rows(i).Item("pan").ToString & "' and firstname='" & Replace(DSOrg.Tables(0).Rows(i).Item("Name").ToString, "'", "''") & "'")

                                If dvrow.Length >= 1 Then
                                    AddGridText(i, "PAN", "PAN", "Deductee Name Already Exists with Same Pan, Name or PAN of Deductee should be diffrent", dgvError)
                                End If
                            End If
                            If PanNo <> "" Then
                                AddGridText(i, "PAN", "PAN", "Deductee Name Already Exists with Same Pan, Name or PAN of Deductee should be diffrent", dgvError)
                            End If
                            ' The sheet's longer AOP labels are mapped to the shorter texts held
                            ' in pickcode 18. The error message still shows the value as entered.
                            Dim strReciepant = DSOrg.Tables(0).Rows(i).Item("RecptType")
                            Select Case strReciepant
                                Case "AOP (except consisting companies as members)"
                                    strReciepant = "AOP (except companies as members)"
                                Case "AOP (consisting companies as members)"
                                    strReciepant = "AOP (companies as members)"
                            End Select

                            If dtstate.Select("text = '" & strReciepant & "'").Length = 0 Then
                                AddGridText(i, "Reciepient Type", "RecptType", "Please check in Excel sheet. You have entered " & DSOrg.Tables(0).Rows(i).Item("RecptType") & ".", dgvError)
                            End If


                        End If
                        pbr.Value = i
                    Next

                ' Checks deductee transaction rows against the challans and deductees already in
                ' the database. Along the way it cleans the amount cells, sets FormCode and fills
                ' the deductee columns the import reads.
                Case "TRANSACTION"
                    checkMaxLength2()
                    Dim clmPan As New PAN
                    Dim TotalTax As Double = 0
                    ' 999999 marks that no challan has been checked yet.
                    Dim ChallanSerialno As Integer = 999999
                    Dim FinQtr As String = ""
                    If gCurrentQuarter = 1 Then
                        FinQtr = "(1,2,3)"
                    ElseIf gCurrentQuarter = 2 Then
                        FinQtr = "(4,5,6)"
                    ElseIf gCurrentQuarter = 3 Then
                        FinQtr = "(7,8,9)"
                    ElseIf gCurrentQuarter = 4 Then
                        FinQtr = "(10,11,12)"
                    End If
                    ' Receives the saved transaction total of the current challan from
                    ' DtIncomeTax, when one exists.
                    Dim dblchlnamt As Double
                    Dim DtIncomeTax As New DataTable
                    Dim DtInterest As New DataTable
                    Dim dtfromheadentrytaxdeposit As New DataTable
                    ' Challan amounts for the same org, year, quarter and form. TotalAmount is
                    ' read from this result by position, as column 1.
                    dtfromheadentrytaxdeposit = getTable("select HeadentrytaxdepositRevised.ChallanId,TotalAmount,Serialnumber from HeadentrytaxdepositRevised inner join challanserialRevised on challanserialRevised.ChallnID = HeadentrytaxdepositRevised.challanid  where HeadentrytaxdepositRevised.Orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and HeadentrytaxdepositRevised.FinYear = " & gCurrentFinyear & " and HeadentrytaxdepositRevised.ch_qtr = " & gCurrentQuarter & " and HeadentrytaxdepositRevised.FormCode = '" & gCurrentFormCode & "'")

                    ' Per-challan sum of the transactions already saved for this org, year,
                    ' quarter and form, leaving out rows flagged 'D'. Column 0 holds the sum and
                    ' is matched to the sheet by serialnumber.
                    DtIncomeTax = getTable("select sum(TotalTaxDeductedorCollected),HeadentrytaxdepositRevised.challanid,ChallanSerialRevised.serialnumber  from deducteetransactionsRevised,HeadentrytaxdepositRevised,ChallanSerialRevised where challanserialRevised.ChallnID = HeadentrytaxdepositRevised.challanid and deducteetransactionsRevised.ChallanID = HeadentrytaxdepositRevised.challanid and HeadentrytaxdepositRevised.Orgid = '" + My.Settings.gCurrentOrgID.ToString() + "'  and HeadentrytaxdepositRevised.FinYear = " & gCurrentFinyear & " and HeadentrytaxdepositRevised.ch_qtr = " & gCurrentQuarter & "  and HeadentrytaxdepositRevised.FormCode = '" & gCurrentFormCode & "'  AND deducteetransactionsRevised.RecordFlag<>'D' group by HeadentrytaxdepositRevised.challanid,ChallanSerialRevised.serialnumber")
                    For i = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' Zeroed on every row, but summed only inside the per-challan block below.
                        TotalTax = 0
                        ' Continue For also skips the pbr.Value update at the end of the loop, so
                        ' deleted rows do not move the bar.
                        If DSOrg.Tables(0).Rows(i).RowState = DataRowState.Deleted Then Continue For
                        ' The challan total is checked only when the serial differs from the
                        ' previous row's, and 999999 forces the check on the first row. Rows are
                        ' expected to be grouped by ChallanSerial. If the serials alternate, the
                        ' same challan is simply summed and checked again.
                        If ChallanSerialno <> Val(DSOrg.Tables(0).Rows(i).Item("ChallanSerial")) Or ChallanSerialno = 999999 Then
                            ' Sums every sheet row of this challan, then adds what the database
                            ' already holds for it. Example: sheet rows 700.40 and 500, plus 800
                            ' already saved, give 2000.40. That rounds to 2000 and passes against
                            ' a challan of 2000. Math.Round uses banker's rounding, so 2000.5 also
                            ' rounds to 2000.
                            Dim dRow() As DataRow = DSOrg.Tables(0).Select("ChallanSerial='" & Val(DSOrg.Tables(0).Rows(i).Item("ChallanSerial")) & "'")
                            For k = 0 To dRow.Length - 1
                                ' Val of the Convert.ToString value reads a blank or DBNull cell
                                ' as 0.
                                TotalTax = TotalTax + Val(Convert.ToString(dRow(k).Item("TotalTaxDeductedorCollected")))
                            Next
                            ' The Rows.Count guard and the Length test keep the (0) index below
                            ' from running on an empty result.
                            If DtIncomeTax.Rows.Count >= 1 Then
                                If DtIncomeTax.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(i).Item("ChallanSerial")) & "'").Length > 0 Then
                                    ' ItemArray(0) is the SUM column of the first row whose
                                    ' serialnumber matches.
                                    dblchlnamt = DtIncomeTax.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(i).Item("ChallanSerial")) & "'")(0).ItemArray(0)
                                    TotalTax = TotalTax + dblchlnamt
                                End If
                            End If
                            TotalTaxDeposit = 0
                            If dtfromheadentrytaxdeposit.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(i).Item("ChallanSerial")) & "'").Length > 0 Then
                                ' ItemArray(1) is TotalAmount, by its position in the challan
                                ' query. Only the first challan row with this serial is used.
                                TotalTaxDeposit = dtfromheadentrytaxdeposit.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(i).Item("ChallanSerial")) & "'")(0).ItemArray(1)
                            End If
                            ' A serial with no saved challan skips this comparison. It is reported
                            ' as a mismatch by the serial checks further down.
                            If dtfromheadentrytaxdeposit.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(i).Item("ChallanSerial")) & "'").Length > 0 AndAlso Math.Round(TotalTax, 0) > Math.Round(TotalTaxDeposit, 0) Then
                                AddGridText(i, "Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", "Total value in Transactions for challan serial " & DSOrg.Tables(0).Rows(i).Item("ChallanSerial") & " is greator than challan amount, Kindly make correction", dgvError)
                                ' The first over-allocated challan ends the whole method here.
                                ' Later rows get no checks at all, and the progress bar is left at
                                ' its current value instead of being reset.
                                Exit Sub
                            End If
                            ' Val returns a Double and the assignment converts it to Integer, so a
                            ' serial outside the Integer range throws and the outer Catch ends
                            ' validation. The serial is stored only after the check passes. The
                            ' next row with the same serial then skips the sum.
                            ChallanSerialno = Val(DSOrg.Tables(0).Rows(i).Item("ChallanSerial"))
                        End If

                        Dim boolvalidate As Boolean = False
                        If DSOrg.Tables(0).Rows(i).RowState <> DataRowState.Deleted Then
                            ' IsNumeric accepts values such as "5.0" or " 12 ", so this test alone
                            ' does not demand plain digits. A non-numeric serial still reaches the
                            ' Val-based lookups, where "A12" reads as 0.
                            If IsNumeric((DSOrg.Tables(0).Rows(i).Item("ChallanSerial"))) = False Then
                                AddGridText(i, "Challan Serial No", "ChallanSerial", "Incorrect Format of Challan Serial", dgvError)
                            End If

                            ' A blank or "0" serial is stored as "0" after the error is added.
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("ChallanSerial")) = "" Or Convert.ToString(DSOrg.Tables(0).Rows(i).Item("ChallanSerial")) = "0" Then
                                AddGridText(i, "Challan Serial No", "ChallanSerial", "Challan Serial Number Cannot be blank", dgvError)
                                DSOrg.Tables(0).Rows(i).Item("ChallanSerial") = "0"
                            Else
                                ' A serial longer than 9 characters is always reported as a
                                ' mismatch.
                                If Len(DSOrg.Tables(0).Rows(i).Item("ChallanSerial").ToString) <= 9 Then
                                    Dim drow() As DataRow
                                    ' The serial goes through Val, so "007" looks up serialnumber
                                    ' 7.
                                    drow = dtfromheadentrytaxdeposit.Select("serialnumber='" & Val(DSOrg.Tables(0).Rows(i).Item("ChallanSerial")) & "'")
                                    If drow.Length >= 1 Then
                                        boolvalidate = True
                                    End If
                                Else
                                    boolvalidate = False
                                End If

                                If boolvalidate = False Then
                                    AddGridText(i, "Challan Serial No", "ChallanSerial", "Challan Serial Number mismatch from data", dgvError)
                                End If
                            End If

                            ' Convert.ToString turns DBNull into "", so an empty or missing name
                            ' is reported. A name made of spaces is not, because the value is not
                            ' trimmed.
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("Deductee Name")) = "" Then
                                AddGridText(i, "Deductee Name", "Deductee Name", "Does not have name of the Deductee", dgvError)
                            End If

                            ' A DBNull PAN is replaced with "" so that the string comparisons
                            ' below can run. The error is still reported.
                            If IsDBNull(DSOrg.Tables(0).Rows(i).Item("PAN")) Then
                                DSOrg.Tables(0).Rows(i).Item("PAN") = ""
                                AddGridText(i, "Deductee PAN", "PAN", "Pan no can not be blank", dgvError)
                            Else
                                ' The format check is skipped for the three placeholder values and
                                ' for a blank PAN.
                                If (UCase(Convert.ToString(DSOrg.Tables(0).Rows(i).Item("PAN"))) <> UCase("PANNOTAVBL") And UCase(Convert.ToString(DSOrg.Tables(0).Rows(i).Item("PAN"))) <> UCase("PANAPPLIED") And UCase(Convert.ToString(DSOrg.Tables(0).Rows(i).Item("PAN"))) <> UCase("PANINVALID")) And (DSOrg.Tables(0).Rows(i).Item("PAN") <> "") Then
                                    If (clmPan.Panformatcheck(UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN").ToString()))))) = False Then
                                        AddGridText(i, "Deductee PAN", "PAN", "Invalid PAN", dgvError)
                                    End If
                                End If
                            End If

                            Dim dcheckfordeducte() As DataRow = Nothing
                            ' Looks up the deductee by PAN only when the PAN is real and well
                            ' formed. For placeholders and malformed PANs, dcheckfordeducte stays
                            ' Nothing. Those rows get no "Doesnot Exist" entry and no
                            ' deductee-type check from this lookup.
                            If UCase(Convert.ToString(DSOrg.Tables(0).Rows(i).Item("PAN"))) <> "PANNOTAVBL" And UCase(Convert.ToString(DSOrg.Tables(0).Rows(i).Item("PAN"))) <> "PANAPPLIED" And UCase(Convert.ToString(DSOrg.Tables(0).Rows(i).Item("PAN"))) <> "PANINVALID" Then

                                If (clmPan.Panformatcheck(UCase(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN").ToString()))))) = False Then

                                Else
                                    ' DtDeductee is not declared in this method and is only read
                                    ' here. It must already hold the organisation's deductees,
                                    ' with PAN, DeducteeID, DeducteeType, DeducteeCode and
                                    ' [Deductee Name] columns, before TRANSACTION validation
                                    ' starts.
                                    dcheckfordeducte = DtDeductee.Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN") & "'")))
                                End If
                            Else
                                dcheckfordeducte = Nothing
                            End If
                            If Not IsNothing(dcheckfordeducte) Then
                                If dcheckfordeducte.Length > 0 Then
                                    ' The matched DeducteeID is written back into the sheet for
                                    ' the import step. When nothing matches, the cell is set to ""
                                    ' after the error is added.
                                    DSOrg.Tables(0).Rows(i).Item("DeducteeID") = dcheckfordeducte(0).Item("DeducteeID")
                                Else
                                    AddGridText(i, "Deductee Name", "Deductee Name", "Doesnot Exist: " & Convert.ToString(DSOrg.Tables(0).Rows(i).Item("Deductee Name")) & ", " & UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))), dgvError)
                                    DSOrg.Tables(0).Rows(i).Item("DeducteeID") = ""
                                End If
                            End If

                            ' Stays Nothing for every row with a real PAN. The code-and-name
                            ' lookup, its type checks and the column copies below therefore run
                            ' only for rows with a placeholder PAN.
                            Dim dcheckfordeducte1() As DataRow = Nothing

                            ' Rows with a placeholder PAN cannot be matched by PAN, so they are
                            ' matched by DeducteeCode plus name. CInt throws on a blank or
                            ' non-numeric DeducteeCode. The outer Catch then ends all validation
                            ' before the blank-code check further down is reached.
                            If UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANAPPLIED" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANINVALID" Then
                                dcheckfordeducte1 = DtDeductee.Select("DeducteeCode='" & CInt(DSOrg.Tables(0).Rows(i).Item("DeducteeCode")) & "' AND [Deductee Name]='" & Replace(Convert.ToString(DSOrg.Tables(0).Rows(i).Item("Deductee Name")), "'", "''") & "'")

                            End If
                            If Not IsNothing(dcheckfordeducte1) Then
                                If dcheckfordeducte1.Length > 0 Then
                                    ' As with the PAN lookup, the first match supplies DeducteeID.
                                    ' Several deductees with the same code and name resolve to the
                                    ' first one returned.
                                    DSOrg.Tables(0).Rows(i).Item("DeducteeID") = dcheckfordeducte1(0).Item("DeducteeID")
                                Else
                                    AddGridText(i, "Deductee Name", "Deductee Name", "Doesnot Exist: " & Convert.ToString(DSOrg.Tables(0).Rows(i).Item("Deductee Name")) & ", " & UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))), dgvError)
                                    DSOrg.Tables(0).Rows(i).Item("DeducteeID") = ""
                                End If
                            End If
                            ' For rows with a real PAN, this is the only test on DeducteeCode. The
                            ' code is not matched against the deductee list.
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("DeducteeCode")) = "" Then
                                AddGridText(i, "Deductee Code", "DeducteeCode", "Invalid Deductee Code", dgvError)
                            End If
                            ' A blank amount is stored as 0 and reported. A non-numeric amount
                            ' reads as 0 through Val and is reported the same way.
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("PaymentAmount")) = "" Then
                                DSOrg.Tables(0).Rows(i).Item("PaymentAmount") = 0
                                AddGridText(i, "Payment Amount", "PaymentAmount", "Payment Amount can not be zero.", dgvError)
                            Else
                                If Val(DSOrg.Tables(0).Rows(i).Item("PaymentAmount")) = 0 Then
                                    AddGridText(i, "Payment Amount", "PaymentAmount", "Payment Amount can not be zero.", dgvError)
                                End If
                            End If

                            ' Commas are removed after the zero check so that later Val calls read
                            ' the whole number. Val("1,50,000") is 1, but Val("150000") is 150000.
                            ' IndexOf > 0 leaves a value that starts with a comma unchanged.
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("PaymentAmount")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(i).Item("PaymentAmount") = Convert.ToString(DSOrg.Tables(0).Rows(i).Item("PaymentAmount")).Replace(",", "")
                            End If


                            ' Unlike PaymentAmount, a blank TDSAmtUser becomes 0 with no entry.
                            If DSOrg.Tables(0).Rows(i).Item("TDSAmtUser").ToString() = "" Then
                                DSOrg.Tables(0).Rows(i).Item("TDSAmtUser") = 0
                            End If
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TDSAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(i).Item("TDSAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TDSAmtUser")).Replace(",", "")
                            End If

                            ' The cash-withdrawal amount is checked only on 26Q and 27Q from FY
                            ' 2019. Blank becomes 0, and the amount must not exceed PaymentAmount.
                            If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And gCurrentFinyear >= 2019 Then
                                If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("AmtPaidExeedOneCrore")) = "" Then
                                    DSOrg.Tables(0).Rows(i).Item("AmtPaidExeedOneCrore") = 0
                                End If
                                If (Val(Convert.ToDouble(DSOrg.Tables(0).Rows(i).Item("AmtPaidExeedOneCrore").ToString)) > 0) Then
                                    DSOrg.Tables(0).Rows(i).Item("AmtPaidExeedOneCrore") = Convert.ToString(DSOrg.Tables(0).Rows(i).Item("AmtPaidExeedOneCrore")).Replace(",", "")
                                End If
                                If Convert.ToDouble(DSOrg.Tables(0).Rows(i).Item("AmtPaidExeedOneCrore")) > Convert.ToDouble(DSOrg.Tables(0).Rows(i).Item("PaymentAmount")) Then
                                    AddGridText(i, "Amount of cash withdrawal in excess of Rs. 1 crore", "AmtPaidExeedOneCrore", "Amount of cash withdrawal in excess of Rs. 1 crore can not be greater than Payment Amount.", dgvError)
                                End If


                            End If

                            ' Blank-to-zero and comma removal are repeated for each tax component
                            ' so that the Val calls in the total check read whole numbers.
                            ' Val("1,020") gives 1, while Val("1020") gives 1020. These steps must
                            ' stay ahead of that check.
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SurchargeAmtUser")) = "" Then
                                DSOrg.Tables(0).Rows(i).Item("SurchargeAmtUser") = 0
                            End If
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SurchargeAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(i).Item("SurchargeAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SurchargeAmtUser")).Replace(",", "")
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("ECAmtUser")) = "" Then
                                DSOrg.Tables(0).Rows(i).Item("ECAmtUser") = 0
                            End If
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("ECAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(i).Item("ECAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(i).Item("ECAmtUser")).Replace(",", "")
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SHECAmtUser")) = "" Then
                                DSOrg.Tables(0).Rows(i).Item("SHECAmtUser") = 0
                            End If
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SHECAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(i).Item("SHECAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SHECAmtUser")).Replace(",", "")
                            End If

                            ' gCurrentFinyear is the start year, so FY 2018 onward begins on 1
                            ' April 2018, which matches the message.
                            If gCurrentFinyear > 2017 And Val(DSOrg.Tables(0).Rows(i).Item("SHECAmtUser")) > 0 Then
                                AddGridText(i, "SHEC Amount User", "SHECAmtUser", "SHEC Amount User will not  be applicable from 01-April-2018", dgvError)
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TotalAmtUser")) = "" Then
                                DSOrg.Tables(0).Rows(i).Item("TotalAmtUser") = 0
                            End If
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TotalAmtUser")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(i).Item("TotalAmtUser") = Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TotalAmtUser")).Replace(",", "")
                            End If

                            Try
                                Dim Totalamt As Double = 0
                                ' Format returns a string, which is converted back to Double after
                                ' rounding the sum to two decimals. Example: TDS 1000 + surcharge
                                ' 20 + EC 0.40 gives "1020.40". TotalAmtUser must then equal
                                ' 1020.4 exactly. A non-numeric TotalAmtUser is reported as a
                                ' mismatch by the local Catch instead of ending validation.
                                Totalamt = Format(Convert.ToDouble(Val(DSOrg.Tables(0).Rows(i).Item("SHECAmtUser")) + Val(DSOrg.Tables(0).Rows(i).Item("ECAmtUser")) + Val(DSOrg.Tables(0).Rows(i).Item("SurchargeAmtUser")) + Val(DSOrg.Tables(0).Rows(i).Item("TDSAmtUser"))), "0.00")
                                If Convert.ToDouble(DSOrg.Tables(0).Rows(i).Item("TotalAmtUser")) <> Totalamt Then
                                    AddGridText(i, "Total Amount User", "TotalAmtUser", "Mismatch in total amount", dgvError)
                                End If
                            Catch ex As Exception
                                AddGridText(i, "Total Amount User", "TotalAmtUser", "Mismatch in total amount", dgvError)
                            End Try

                            Try
                                ' Compared in whole rupees. TotalAmtUser 1020.40 and
                                ' TotalTaxDeductedorCollected 1020 both round to 1020 and pass.
                                ' The commas are stripped inline because the cleanup for this
                                ' column only happens further down.
                                If ((Math.Round((Val(Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TotalAmtUser")).Replace(",", ""))), 0) <> (Math.Round((Val(Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TotalTaxDeductedorCollected")).Replace(",", ""))), 0)))) Then
                                    AddGridText(i, "Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", "Total Tax Deducted or Collected should be same as Total Amount User", dgvError)
                                End If
                            Catch ex As Exception
                                AddGridText(i, "Total Tax Deducted or Collected", "TotalTaxDeductedorCollected", "Total Tax Deducted or Collected should be same as Total Amount User", dgvError)
                            End Try

                            ' This cleanup comes after the comparison above, which therefore
                            ' strips commas inline. Later readers of the column see the cleaned
                            ' value.
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TotalTaxDeductedorCollected")) = "" Then
                                DSOrg.Tables(0).Rows(i).Item("TotalTaxDeductedorCollected") = 0
                            End If

                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TotalTaxDeductedorCollected")).IndexOf(",") > 0 Then
                                DSOrg.Tables(0).Rows(i).Item("TotalTaxDeductedorCollected") = Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TotalTaxDeductedorCollected")).Replace(",", "")
                            End If

                            ' TotalValueofPurchase is cleaned only on 27EQ. On other forms the
                            ' column is left as read.
                            If gCurrentFormCode = "27EQ" Then
                                If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TotalValueofPurchase")) = "" Then
                                    DSOrg.Tables(0).Rows(i).Item("TotalValueofPurchase") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TotalValueofPurchase")).IndexOf(",") > 0 Then
                                    DSOrg.Tables(0).Rows(i).Item("TotalValueofPurchase") = Convert.ToString(DSOrg.Tables(0).Rows(i).Item("TotalValueofPurchase")).Replace(",", "")
                                End If
                            End If

                            ' From FY 2026 a section may arrive as "code: description". Only the
                            ' part before the first colon is kept, so "ABC : some text" becomes
                            ' "ABC". This happens before CheckSection and the form mapping read
                            ' the column.
                            If gCurrentFinyear >= 2026 Then
                                ' Get the value of the "Sectioncode" column
                                Dim sectionValue As String = DSOrg.Tables(0).Rows(i).Item("Sectioncode").ToString()
                                ' Check if it contains a colon (:)
                                If sectionValue.Contains(":") Then
                                    ' Extract the part before the colon and trim it
                                    DSOrg.Tables(0).Rows(i).Item("Sectioncode") = sectionValue.Substring(0, sectionValue.IndexOf(":")).Trim()
                                Else
                                    ' Without a colon the value is only trimmed, so "194C "
                                    ' becomes "194C".
                                    DSOrg.Tables(0).Rows(i).Item("Sectioncode") = sectionValue.Trim()
                                End If
                            End If
                            ' The rules for the reason of non-deduction apply to FY 2010 through
                            ' 2025. Before 2010, only blank, A and B are kept, and any other value
                            ' is blanked without an error entry. From 2026 the column is not
                            ' checked here.
                            If gCurrentFinyear >= 2010 And gCurrentFinyear < 2026 Then
                                ' The reason is matched without trimming, so " A" falls to Case
                                ' Else. The text compare lets "a" match "A".
                                Select Case Convert.ToString(DSOrg.Tables(0).Rows(i).Item("ReasonForNonDeduction"))
                                    ' A and B need a PAN other than the three placeholders. A
                                    ' blank or malformed PAN is not reported by this test.
                                    Case "A"
                                        If UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANINVALID" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANAPPLIED" Then
                                            AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection valid PAN is Required", dgvError)
                                        Else
                                        End If
                                    Case "B"
                                        If UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANINVALID" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANAPPLIED" Then
                                            AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection valid PAN is Required", dgvError)
                                        Else
                                        End If
                                    ' For 27Q section 4LC payments dated on or after 1 Oct 2014,
                                    ' option C is rejected.
                                    Case "C"
                                        ' And does not short-circuit, so CDate on DateAmountPaid
                                        ' runs for every reason-C row, whatever the year, form and
                                        ' section. A value it cannot convert throws, and the outer
                                        ' Catch ends validation. The Date is compared with a
                                        ' string literal, which VB converts to a Date.
                                        If gCurrentFinyear >= 2014 And Trim(DSOrg.Tables(0).Rows(i).Item("sectioncode").ToString) = "4LC" And gCurrentFormCode = "27Q" And CDate(ConvertDateForSQL((DSOrg.Tables(0).Rows(i).Item("DateAmountPaid")))) >= "01-Oct-2014" Then
                                            AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", "Option C will not  be applicable from 01-Oct-2014", dgvError)
                                        Else
                                            ' Outside the 27Q 4LC case, C is accepted only with a
                                            ' placeholder PAN. A real PAN is reported.
                                            If (UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANINVALID" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANAPPLIED") Then

                                            Else
                                                AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option C should only be selected when Tax is deducted at higher rate due to non availabilty of PAN", dgvError)

                                            End If

                                        End If
                                    ' T is accepted without further checks.
                                    Case "T"
                                    ' Y is allowed only for the section codes listed in the case
                                    ' below.
                                    Case "Y"
                                        ' Section codes are trimmed and upper-cased before
                                        ' matching. The list mixes the full code 194 with
                                        ' shortened codes such as 94A.
                                        Select Case UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("SectionCode")))))
                                            Case "194", "94A", "94B", "94BB", "94C", "94D", "4EE", "94G", "94H", "94I", "94J", "4BP", "4AP", "94R", "4RP", "94S", "4SP"

                                            Case Else
                                                AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option Y should only be selected 194, 94A, 94B, 4BP, 94BB, 94C, 94D, 4EE, 94G, 94H, 94I, 94J, 94R, 4RP, 94S, 4SP", dgvError)
                                        End Select
                                    ' S needs FY after 2011. It is allowed only with 94J on 26Q
                                    ' and 195 on 27Q, and every other form is rejected.
                                    Case "S"
                                        ' Example: FY 2012 on 26Q with section 94J passes, and on
                                        ' 27Q the section must be 195. FY 2011 is reported on any
                                        ' form.
                                        If gCurrentFinyear > 2011 Then
                                            If gCurrentFormCode = "26Q" Then

                                                Select Case UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("SectionCode")))))
                                                    Case "94J"
                                                    Case Else
                                                        AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option S should only be selected 94J", dgvError)
                                                End Select
                                            ElseIf gCurrentFormCode = "27Q" Then
                                                Select Case UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("SectionCode")))))
                                                    Case "195"
                                                    Case Else
                                                        AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option S should only be selected 195", dgvError)
                                                End Select
                                            Else
                                                AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option S should only be selected year > 2011,Form 26Q Section 194J and 27Q Section 195", dgvError)
                                            End If

                                        Else
                                            AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option S should only be selected year > 2011,Form 26Q Section 194J and 27Q Section 195", dgvError)

                                        End If
                                    ' R is rejected on 27EQ from FY 2025. From FY 2018, 26Q allows
                                    ' it only with 194A or 94A, and other forms pass. Up to 2017
                                    ' it is always rejected.
                                    Case "R"
                                        ' The 27EQ test and the FY 2017 test below are separate
                                        ' Ifs. A 27EQ row from FY 2025 gets exactly one entry, and
                                        ' a 26Q row from FY 2025 still goes through the section
                                        ' test.
                                        If (gCurrentFinyear >= 2025) Then
                                            If (gCurrentFormCode = "27EQ") Then
                                                AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option R.", dgvError)

                                            End If


                                        End If

                                        If gCurrentFinyear > 2017 Then
                                            If gCurrentFormCode = "26Q" Then

                                                Select Case UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("SectionCode")))))
                                                    ' For R on 26Q, both the full code 194A and the
                                                    ' short code 94A are accepted.
                                                    Case "194A", "94A"

                                                    Case Else

                                                        AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option R should only be selected 194A", dgvError)

                                                End Select
                                            Else

                                            End If
                                        Else
                                            AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", "Invalid selection Option R should only be selected year > 2017,Form 26Q Section 194A", dgvError)

                                        End If

                                    ' This also covers a blank reason. A placeholder PAN must then
                                    ' use C, except for 27Q 4LC payments dated on or after 1 Oct
                                    ' 2014.
                                    Case Else
                                        ' As in Case C, And evaluates every operand, so CDate on
                                        ' DateAmountPaid runs for any row that reaches this Case.
                                        ' An unconvertible date ends validation through the outer
                                        ' Catch. The empty Then branch accepts the 27Q 4LC case
                                        ' with any reason.
                                        If gCurrentFinyear >= 2014 And Trim(DSOrg.Tables(0).Rows(i).Item("sectioncode").ToString) = "4LC" And gCurrentFormCode = "27Q" And CDate(ConvertDateForSQL((DSOrg.Tables(0).Rows(i).Item("DateAmountPaid")))) >= "01-Oct-2014" Then

                                        ElseIf (UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANNOTAVBL" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANINVALID" Or UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) = "PANAPPLIED") Then
                                            AddGridText(i, "Reason for non deduction", "ReasonForNonDeduction", " In Case of  " & "''" & UCase(Convert.ToString(LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))))) & "''" & " . Please Select the C in Reason For Non Deduction ", dgvError)

                                        Else

                                        End If

                                End Select
                            ElseIf gCurrentFinyear < 2026 Then
                                If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("ReasonForNonDeduction")) = "" Or Convert.ToString(DSOrg.Tables(0).Rows(i).Item("ReasonForNonDeduction")) = "A" Or Convert.ToString(DSOrg.Tables(0).Rows(i).Item("ReasonForNonDeduction")) = "B" Then
                                Else
                                    DSOrg.Tables(0).Rows(i).Item("ReasonForNonDeduction") = ""
                                End If
                            End If


                            ' gCurrentFinyear is the calendar year in which the financial year
                            ' starts, so the earliest accepted deduction date is 1 April of that
                            ' year. The 9998 upper bound places no practical limit.
                            ' Convert.ToDateTime parses with the current culture, so these
                            ' literals assume day-first dates.
                            Dim dtForstart As Date = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                            Dim dtForend As Date = Convert.ToDateTime("31/03/9998")
                            ' ToString on a DBNull cell also gives "", so a missing date is
                            ' reported as invalid.
                            If DSOrg.Tables(0).Rows(i).Item("DateTaxDeducted").ToString() = "" Then
                                AddGridText(i, "Date of Tax Deducted", "DateTaxDeducted", "Invalid Date of Tax Deducted", dgvError)
                            Else
                                If IsDate(DSOrg.Tables(0).Rows(i).Item("DateTaxDeducted")) Then
                                    ' Example for FY 2024: 31/03/2024 is reported, while
                                    ' 01/04/2024 and 15/02/2026 both pass.
                                    If (CDate(ConvertDateForSQL((DSOrg.Tables(0).Rows(i).Item("DateTaxDeducted")))) >= dtForstart And CDate(ConvertDateForSQL((DSOrg.Tables(0).Rows(i).Item("DateTaxDeducted")))) <= dtForend) Then
                                    Else
                                        AddGridText(i, "Date of Tax Deducted", "DateTaxDeducted", "Invalid Date of Tax Deducted, It Should be n Current Financial Year and in Current Selected Quarter", dgvError)
                                    End If
                                Else
                                    AddGridText(i, "Date of Tax Deducted", "DateTaxDeducted", "Invalid Date of Tax Deducted", dgvError)
                                End If

                            End If
                            ' The payment window always opens on 1 April of the financial year and
                            ' closes at the end of the selected quarter. Example for FY 2024, Q3:
                            ' 01/04/2024 to 31/12/2024. A payment from an earlier quarter of the
                            ' same year is therefore accepted.
                            Dim dtfrquarterstart As Date
                            Dim dtfrquarterend As Date
                            ' If gCurrentQuarter is none of 1 to 4, both bounds keep the default
                            ' Date value of 1 January 0001. Every parsed payment date is then
                            ' reported.
                            If (gCurrentQuarter = "1") Then
                                dtfrquarterstart = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                                dtfrquarterend = Convert.ToDateTime("30/06/" & gCurrentFinyear)
                            ElseIf (gCurrentQuarter = "2") Then
                                dtfrquarterstart = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                                dtfrquarterend = Convert.ToDateTime("30/09/" & gCurrentFinyear)
                            ElseIf (gCurrentQuarter = "3") Then
                                dtfrquarterstart = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                                dtfrquarterend = Convert.ToDateTime("31/12/" & gCurrentFinyear)
                            ElseIf (gCurrentQuarter = "4") Then
                                dtfrquarterstart = Convert.ToDateTime("01/04/" & gCurrentFinyear)
                                ' & binds more loosely than +, so the year is added before the
                                ' strings are joined. For gCurrentFinyear 2024 this gives
                                ' 31/03/2025, the last day of that financial year.
                                dtfrquarterend = Convert.ToDateTime("31/03/" & gCurrentFinyear + 1)
                            End If
                            If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("DateAmountPaid")) = "" Then
                                AddGridText(i, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid", dgvError)
                            Else

                                If IsDate(DSOrg.Tables(0).Rows(i).Item("DateAmountPaid")) Then
                                    ' Example for FY 2024, Q2: 15/07/2024 passes. 15/10/2024 and
                                    ' 31/03/2024 are reported.
                                    If (CDate(ConvertDateForSQL((DSOrg.Tables(0).Rows(i).Item("DateAmountPaid")))) >= (dtfrquarterstart) And CDate(ConvertDateForSQL((DSOrg.Tables(0).Rows(i).Item("DateAmountPaid")))) <= (dtfrquarterend)) Then
                                    Else
                                        AddGridText(i, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid, It Should be n Current Financial Year and in Current Selected Quarter", dgvError)
                                    End If
                                Else
                                    AddGridText(i, "Date of Amount Paid", "DateAmountPaid", "Invalid Date of Amount Paid", dgvError)
                                End If
                            End If

                            ' The four tax components must not exceed the payment. Example: TDS
                            ' 10000 + EC 300 gives 10300, which is above a payment of 10000 and is
                            ' reported. Val reads the cleaned values, so commas are already gone.
                            dintTotTaxDeduct = Val(DSOrg.Tables(0).Rows(i).Item("TDSAmtUser")) + Val(DSOrg.Tables(0).Rows(i).Item("SurchargeAmtUser")) + Val(DSOrg.Tables(0).Rows(i).Item("ECAmtUser")) + Val(DSOrg.Tables(0).Rows(i).Item("SHECAmtUser"))
                            dintPaymentAmount = Val(DSOrg.Tables(0).Rows(i).Item("PaymentAmount"))

                            If dintTotTaxDeduct > dintPaymentAmount Then
                                AddGridText(i, "Payment Amount", "PaymentAmount", "Sum of TDS Amount + Surcharge Amount + EC Amount + SHEC Amount can not be greater than Payment Amount.", dgvError)
                            End If

                            ' The trimmed section code and the current form go to CheckSection.
                            ' Its result decides only this entry and does not stop the checks
                            ' below.
                            If CheckSection(DSOrg.Tables(0).Rows(i).Item("sectioncode").ToString.Trim, gCurrentFormCode) = False Then
                                AddGridText(i, "Section Code", "SectionCode", "Check Section Code", dgvError)
                            End If
                            ' When the section code is blank, the FormCode assignment, the
                            ' deductee-type checks and the DDNameT, PanNoRv and DDTypeT copies
                            ' below are all skipped for the row.
                            If DSOrg.Tables(0).Rows(i).Item("sectioncode").ToString = "" Then
                                AddGridText(i, "Section Code", "SectionCode", "Section Code can not be blank.", dgvError)

                            Else
                                ' Select Case takes the first matching range, so the year cases
                                ' must stay in descending order. From 2013 to 2024, FormCode is
                                ' simply the current form. Outside that range it is derived from
                                ' the section code. An unlisted section code leaves FormCode
                                ' unchanged.
                                Select Case gCurrentFinyear
                                    ' FY 2025 is the first year in this range. Example: section
                                    ' 94P gives FormCode 24Q and section MJ gives 27EQ. 194C
                                    ' matches no list and leaves FormCode as it was.
                                    Case Is > 2024
                                        Select Case Trim(DSOrg.Tables(0).Rows(i).Item("sectioncode").ToString)
                                            Case "92A", "92B", "92C", "94P"
                                                DSOrg.Tables(0).Rows(i).Item("FormCode") = "24Q"

                                            Case "193", "194", "94A", "94B", "4BB", "94C", "94D", "4EE", "94F", "94G", "94H", "94I", "94J", "94LA"
                                                DSOrg.Tables(0).Rows(i).Item("FormCode") = "26Q"

                                            Case "94E", "195", "96B", "96C", "96D", "4LC", "4LB"
                                                DSOrg.Tables(0).Rows(i).Item("FormCode") = "27Q"

                                            Case "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "MA", "MB", "MC", "MD", "ME", "MF", "MG", "MH", "MI", "MJ", "N"
                                                DSOrg.Tables(0).Rows(i).Item("FormCode") = "27EQ"
                                            Case Else

                                        End Select

                                    ' FY 2013 to 2024: the section code is not consulted, so every
                                    ' row takes the selected form code.
                                    Case Is >= 2013
                                        DSOrg.Tables(0).Rows(i).Item("FormCode") = gCurrentFormCode

                                    ' Only FY 2012 lands here. Compared with the FY 2025 list, 24Q
                                    ' lacks 92C and 94P, and 27EQ stops at K.
                                    Case Is > 2011
                                        Select Case Trim(DSOrg.Tables(0).Rows(i).Item("sectioncode").ToString)
                                            Case "92A", "92B"
                                                DSOrg.Tables(0).Rows(i).Item("FormCode") = "24Q"

                                            Case "193", "194", "94A", "94B", "4BB", "94C", "94D", "4EE", "94F", "94G", "94H", "94I", "94J", "94LA"
                                                DSOrg.Tables(0).Rows(i).Item("FormCode") = "26Q"

                                            Case "94E", "195", "96B", "96C", "96D", "4LC", "4LB"
                                                DSOrg.Tables(0).Rows(i).Item("FormCode") = "27Q"

                                            Case "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K"
                                                DSOrg.Tables(0).Rows(i).Item("FormCode") = "27EQ"
                                            Case Else

                                        End Select

                                    ' FY 2011 and earlier: 4LC is absent from the 27Q list and
                                    ' 27EQ stops at I, so those codes leave FormCode unchanged.
                                    Case Else
                                        Select Case Trim(DSOrg.Tables(0).Rows(i).Item("sectioncode").ToString)
                                            Case "92A", "92B", "92C"
                                                DSOrg.Tables(0).Rows(i).Item("FormCode") = "24Q"

                                            Case "193", "194", "94A", "94B", "4BB", "94C", "94D", "4EE", "94F", "94G", "94H", "94I", "94J", "94LA"
                                                DSOrg.Tables(0).Rows(i).Item("FormCode") = "26Q"

                                            Case "94E", "195", "96B", "96C", "96D", "4LB"
                                                DSOrg.Tables(0).Rows(i).Item("FormCode") = "27Q"

                                            Case "A", "B", "C", "D", "E", "F", "G", "H", "I"
                                                DSOrg.Tables(0).Rows(i).Item("FormCode") = "27EQ"
                                            Case Else

                                        End Select

                                End Select
                                ' Deductee type "2" must use 92A, 92B, 92C or 94P, and type "1"
                                ' must use any other section. From FY 2026, the section is instead
                                ' looked up in NewSections2025 for the current form, whatever the
                                ' type.
                                If Not IsNothing(dcheckfordeducte) Then
                                    If dcheckfordeducte.Length > 0 Then
                                        ' DeducteeType is compared as text with "2" and "1". Any
                                        ' other type skips the section test for the row.
                                        If dcheckfordeducte(0).Item("DeducteeType") = "2" Then
                                            If gCurrentFinyear >= 2026 Then
                                                ' TOP 1 1 returns 1 only when the section exists for
                                                ' this form.
                                                Dim bConfirm As Integer = GetScalarValue("SELECT TOP 1 1 FROM NewSections2025 WHERE SecCode='" & Replace(Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")), "'", "''") & "' AND Form='" & gCurrentFormCode & "'")
                                                If bConfirm <= 0 Then
                                                    AddGridText(i, "Section Code", "SectionCode", "Wrong Section Code selected as per deductee type. Should be 92A/92B/92C/94P", dgvError)
                                                End If
                                            Else
                                                If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) <> "92A" And Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) <> "92B" And Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) <> "92C" And Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) <> "94P" Then
                                                    AddGridText(i, "Section Code", "SectionCode", "Wrong Section Code selected as per deductee type. Should be 92A/92B/92C/94P", dgvError)

                                                End If
                                            End If
                                        ElseIf dcheckfordeducte(0).Item("DeducteeType") = "1" Then
                                            If gCurrentFinyear >= 2026 Then
                                                ' In FY 2026, type 1 rows run the same existence
                                                ' lookup as type 2. A miss adds the same message,
                                                ' the one that names 92A/92B/92C/94P.
                                                Dim bConfirm As Integer = GetScalarValue("SELECT TOP 1 1 FROM NewSections2025 WHERE SecCode='" & Replace(Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")), "'", "''") & "' AND Form='" & gCurrentFormCode & "'")
                                                If bConfirm <= 0 Then
                                                    AddGridText(i, "Section Code", "SectionCode", "Wrong Section Code selected as per deductee type. Should be 92A/92B/92C/94P", dgvError)
                                                End If
                                            Else
                                                If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) = "92A" Or Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) = "92B" Or Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) = "92C" Or Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) = "94P" Then
                                                    AddGridText(i, "Section Code", "SectionCode", "Wrong Section Code selected as per deductee type. Should be other than 92A/92B/92C/94P", dgvError)
                                                End If
                                            End If

                                        End If
                                    End If
                                End If
                                dcheckfordeducte = Nothing
                                ' Same type rules for deductees found by code and name. This list
                                ' does not include 94P, and nothing is checked from FY 2026.
                                If Not IsNothing(dcheckfordeducte1) Then
                                    If dcheckfordeducte1.Length > 0 Then
                                        If gCurrentFinyear < 2026 Then
                                            If dcheckfordeducte1(0).Item("DeducteeType") = "2" Then
                                                ' Example: before FY 2026, a type 2 deductee found
                                                ' by code and name is reported with section 94P. The
                                                ' PAN path above accepts 94P for type 2.
                                                If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) <> "92A" And Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) <> "92B" And Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) <> "92C" Then
                                                    AddGridText(i, "Section Code", "SectionCode", "Wrong Section Code selected as per deductee type. Should be 92A/92B", dgvError)

                                                End If
                                            ElseIf dcheckfordeducte1(0).Item("DeducteeType") = "1" Then

                                                If Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) = "92A" Or Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) = "92B" Or Convert.ToString(DSOrg.Tables(0).Rows(i).Item("SectionCode")) = "92C" Then
                                                    AddGridText(i, "Section Code", "SectionCode", "Wrong Section Code selected as per deductee type. Should be other than 92A/92B", dgvError)

                                                End If
                                            End If
                                        End If
                                    End If

                                    ' Copies the name and PAN into the columns the import reads.
                                    ' For every form except 24Q, DDTypeT is forced to "2". Only
                                    ' 24Q takes the deductee's own type.
                                    If Trim(DSOrg.Tables(0).Rows(i).Item("Deductee Name").ToString) <> "" And Convert.ToString(DSOrg.Tables(0).Rows(i).Item("DeducteeCode")) <> "" Then
                                        DSOrg.Tables(0).Rows(i).Item("DDNameT") = DSOrg.Tables(0).Rows(i).Item("Deductee Name").ToString
                                        DSOrg.Tables(0).Rows(i).Item("PanNoRv") = DSOrg.Tables(0).Rows(i).Item("Pan").ToString
                                        ' When the code-and-name lookup found nothing, DDNameT and
                                        ' PanNoRv are still copied, but DDTypeT keeps its previous
                                        ' value.
                                        If dcheckfordeducte1.Length > 0 Then
                                            ' IIf evaluates both arms. The Length test above
                                            ' ensures that dcheckfordeducte1(0) exists when it
                                            ' does.
                                            DSOrg.Tables(0).Rows(i).Item("DDTypeT") = IIf(DSOrg.Tables(0).Rows(i).Item("FormCode") <> "24Q", "2", dcheckfordeducte1(0).Item("DeducteeType"))
                                        End If
                                    End If
                                End If
                                dcheckfordeducte1 = Nothing
                            End If
                        End If
                        ' For 24Q with a placeholder PAN, tax must be at least 20% of the payment
                        ' and the reason must be C. Example: a payment of 50000 needs TDS of 10000
                        ' or more.
                        If (gCurrentFinyear >= 2010 And gCurrentFormCode = "24Q") Then
                            ' PAN is upper-cased but not trimmed here, so " PANNOTAVBL" with a
                            ' leading space skips both checks.
                            Select Case DSOrg.Tables(0).Rows(i).Item("PAN").ToString.ToUpper
                                Case "PANNOTAVBL", "PANINVALID", "PANAPPLIED"
                                    If Val(DSOrg.Tables(0).Rows(i).Item("TDSAmtUser")) < (Val(DSOrg.Tables(0).Rows(i).Item("PaymentAmount")) * 0.2) Then
                                        AddGridText(i, "TDS Amount User", "TDSAmtUser", "In case of ""PANNOTAVBL"" tax need to be deducted at the rate of 20% or more", dgvError)
                                    End If
                                    If DSOrg.Tables(0).Rows(i).Item("ReasonforNonDeduction").ToString.ToUpper <> "C".ToUpper Then
                                        AddGridText(i, "Reason For Non Deduction", "ReasonforNonDeduction", "In case of ""PANNOTAVBL"" Please Select the C in Reason for non deduction", dgvError)
                                    End If
                                Case Else
                            End Select
                        End If
                        ' For 27EQ from FY 2017, placeholder PANs require reason C, and sections
                        ' K, M and N are refused.
                        If (gCurrentFinyear >= 2017 And gCurrentFormCode = "27EQ") Then
                            Select Case DSOrg.Tables(0).Rows(i).Item("PAN").ToString.ToUpper
                                Case "PANNOTAVBL", "PANINVALID", "PANAPPLIED"
                                    If DSOrg.Tables(0).Rows(i).Item("ReasonforNonDeduction").ToString.ToUpper <> "C".ToUpper Then
                                        AddGridText(i, "Reason For Non Deduction", "ReasonforNonDeduction", "In case of " & DSOrg.Tables(0).Rows(i).Item("PAN").ToString.ToUpper & ". Please Select the C in Reason for non deduction", dgvError)
                                    End If
                                Case Else
                            End Select
                            Select Case Trim(DSOrg.Tables(0).Rows(i).Item("sectioncode").ToString)

                                ' Example: FY 2018, 27EQ with section K is reported. Sections A to
                                ' J and L pass this test.
                                Case "K", "M", "N"
                                    AddGridText(i, "Section Code", "SectionCode", " This section " & Trim(DSOrg.Tables(0).Rows(i).Item("sectioncode")).ToString & " is not applicable from 1st April, 2017  ", dgvError)

                                Case Else

                            End Select
                        Else
                            ' Reached for every other form and year. Here it rejects reason C on
                            ' 27EQ returns before FY 2017.
                            If DSOrg.Tables(0).Rows(i).Item("ReasonforNonDeduction").ToString.ToUpper = "C".ToUpper And gCurrentFormCode = "27EQ" Then
                                AddGridText(i, "Reason For Non Deduction", "ReasonforNonDeduction", "Remarks C is applicable from 1st April, 2017", dgvError)
                            End If
                        End If

                        ' Required on every 27Q row, whatever the financial year.
                        If gCurrentFormCode = "27Q" Then
                            If IsDBNull(DSOrg.Tables(0).Rows(i).Item("Natureofremittance")) Or Convert.ToString(DSOrg.Tables(0).Rows(i).Item("Natureofremittance")) = "" Then
                                AddGridText(i, "Nature of remittance", "Natureofremittance", "Nature of remittance is mandatory from FY 2013-14 onwards", dgvError)
                            End If
                        End If
                        ' Reached for every non-deleted row. Rows skipped by Continue For do not
                        ' move the bar.
                        pbr.Value = i
                    Next


                ' Checks challan rows in the table named HeadEntryTaxDepositRevised. It tests the
                ' month against the quarter, the bank and serial fields by organisation type, book
                ' entry, the amounts, the deposit date and the total.
                Case "DEPOSIT"
                    checkMaxLength()
                    ' - binds tighter than &, so for gCurrentFinyear 2024 this is 31/03/2023. The
                    ' deposit-date check below accepts only dates strictly after it.
                    Dim dtforstartdate As Date = Convert.ToDateTime("31/03/" & gCurrentFinyear - 1)
                    ' Organisation types A and S follow the book-entry rules below. Every other
                    ' type must give a minor head of 200 or 400, a 7-character BSR code and a
                    ' serial of at most 5 characters.
                    Dim strorg As String = Convert.ToString(getScalarValue("Select OrgType from OrganizationMaster where OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'"))
                    'dgvError
                    For i = 0 To DSOrg.Tables("HeadEntryTaxDepositRevised").Rows.Count - 1
                        ' This deleted-row test covers only the month, organisation and book-entry
                        ' checks. The amount, date and total steps after its End If read the row
                        ' without it.
                        If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).RowState <> DataRowState.Deleted Then
                            ' A DBNull month gives "" through ToString and is reported as blank.
                            ' The quarter tests run only for a non-blank month.
                            If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim = "" Then
                                AddGridText(i, "Month", "Month", "Month cannot be Blank", dgvError)
                            Else
                                ' The month must belong to the selected quarter: April to June,
                                ' July to September, October to December, or January to March. The
                                ' comparison ignores case.
                                If gCurrentQuarter = 1 Then
                                    ' The month name must be spelled in full. "Apr" or "04" is
                                    ' reported.
                                    If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim) <> UCase("April") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim) <> UCase("May") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim) <> UCase("june") Then
                                        AddGridText(i, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                    End If
                                End If

                                If gCurrentQuarter = 2 Then
                                    If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim) <> UCase("july") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim) <> UCase("August") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim) <> UCase("september") Then
                                        AddGridText(i, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                    End If
                                End If

                                If gCurrentQuarter = 3 Then
                                    If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim) <> UCase("october") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim) <> UCase("november") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim) <> UCase("december") Then
                                        AddGridText(i, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                    End If
                                End If

                                If gCurrentQuarter = 4 Then
                                    If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim) <> UCase("january") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim) <> UCase("february") And UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Month").ToString().Trim) <> UCase("march") Then
                                        AddGridText(i, "Month", "Month", "Month Name if not correct or not in current selected Quarter", dgvError)
                                    End If
                                End If
                            End If


                            If strorg <> "A" And strorg <> "S" Then
                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Minor Head").ToString().Trim = "" Then
                                    AddGridText(i, "Minor Head", "Minor Head", "Minor Head cannot be Blank", dgvError)
                                End If
                                ' This also fires on a blank value, so a blank minor head gets two
                                ' entries.
                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Minor Head").ToString().Trim <> "200" And DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Minor Head").ToString().Trim <> "400" Then
                                    AddGridText(i, "Minor Head", "Minor Head", "Please select correct Minor Head Value", dgvError)
                                End If
                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("BSR Code").ToString().Trim = "" Then
                                    AddGridText(i, "BSR Code", "BSR Code", "BSR Code cannot be Blank", dgvError)
                                End If
                                ' A blank BSR code also fails this length test and gets two
                                ' entries.
                                If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("BSR Code").ToString().Trim) <> 7 Then
                                    AddGridText(i, "BSR Code", "BSR Code", "BSR Code length should be 7", dgvError)
                                End If
                                ' Example: "123456" has six characters and is reported, while
                                ' "00123" passes.
                                If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Transfer voucher / challan serial No").ToString().Trim) > 5 Then
                                    AddGridText(i, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No is 5 digit numeric Field", dgvError)
                                End If
                            End If

                            ' One entry is added per non-digit character, so "12A4B" gets the same
                            ' message twice.
                            For k = 0 To DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Transfer voucher / challan serial No").ToString().Length - 1
                                ' The digit scan runs for every organisation type, before the A/S
                                ' branch below replaces the serial with the DDO code, so it checks
                                ' the value as entered. A leading minus sign also counts as a
                                ' non-digit.
                                If Not Char.IsDigit(CChar(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Transfer voucher / challan serial No").ToString().Substring(k, 1))) Then
                                    AddGridText(i, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No should be Numeric", dgvError)
                                End If
                            Next

                            ' Blank becomes FALSE and true or false in any case is stored in upper
                            ' case. Any other text is left as it is.
                            If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Whether TDS deposited by book entry?").ToString() = "" Then
                                DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Whether TDS deposited by book entry?") = "FALSE"
                            ElseIf UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Whether TDS deposited by book entry?").ToString()) = "FALSE" Then
                                DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Whether TDS deposited by book entry?") = "FALSE"
                            ElseIf UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Whether TDS deposited by book entry?").ToString()) = "TRUE" Then
                                DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Whether TDS deposited by book entry?") = "TRUE"
                            End If
                            ' For A and S with book entry, the 24G receipt must be exactly 7
                            ' characters and the DDO sequence code exactly 5. These two values are
                            ' then copied into the serial and BSR Code columns.
                            If strorg = "A" Or strorg = "S" Then
                                ' Only rows marked TRUE get the book-entry checks. An A or S row
                                ' with FALSE or any other text has no bank, serial or receipt
                                ' checks, apart from the digit scan above.
                                If UCase(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Whether TDS deposited by book entry?").ToString()) = "TRUE" Then
                                    If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("24G Receipt No").ToString() = "" Then
                                        AddGridText(i, "24G Receipt No", "24G Receipt No", "24G Receipt No cannot be Blank", dgvError)
                                    End If
                                    ' Len of "" is 0, so a blank receipt is reported by both the
                                    ' blank test and this length test. The length is measured on
                                    ' the untrimmed text.
                                    If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("24G Receipt No").ToString()) < 7 Or Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("24G Receipt No").ToString()) > 7 Then
                                        AddGridText(i, "24G Receipt No", "24G Receipt No", "24G Receipt No is 7 digit numeric Field", dgvError)
                                    End If
                                    If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("DDO Seq Code").ToString() = "" Then
                                        AddGridText(i, "DDO Seq Code", "DDO Seq Code", "DDO Seq Code cannot be Blank", dgvError)
                                    End If
                                    If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("DDO Seq Code").ToString()) < 5 Or Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("DDO Seq Code").ToString()) > 5 Then
                                        AddGridText(i, "DDO Seq Code", "DDO Seq Code", "DDO Seq Code is 5 digit numeric Field", dgvError)
                                    End If
                                    ' These copies run even when the checks above added entries.
                                    ' The row then carries the DDO code as its serial and the
                                    ' receipt number as its BSR code, valid or not.
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Transfer voucher / challan serial No") = DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("DDO Seq Code").ToString.Trim
                                    DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("BSR Code") = DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("24G Receipt No").ToString.Trim

                                    ' After the copy, BSR CODE holds the receipt number, so this
                                    ' fires only when the receipt is non-blank and the DDO code
                                    ' trims to empty. Example: receipt "1234567" with DDO "" adds
                                    ' an entry. A blank receipt leaves BSR CODE empty and adds
                                    ' nothing here.
                                    If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("BSR CODE").ToString()) > 0 Then
                                        If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("DDO Seq Code").ToString().Trim) <= 0 Or Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("24G Receipt No").ToString().Trim) <= 0 Then
                                            AddGridText(i, "BSR CODE", "BSR CODE", "BSR code should not be given in case when amount is paid through book entry", dgvError)
                                        End If
                                    End If

                                End If
                            Else

                                ' Every non-A/S row has already been limited to 5 characters
                                ' above, so the 9-character test here can only add a second entry.
                                If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Transfer voucher / challan serial No").ToString().Trim) < 1 Or DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Transfer voucher / challan serial No").ToString().Trim = "0" Then
                                    AddGridText(i, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No is Mandatory Field", dgvError)
                                End If

                                If Len(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Transfer voucher / challan serial No").ToString().Trim) > 9 Then
                                    AddGridText(i, "Transfer voucher / challan serial No", "Transfer voucher / challan serial No", "Transfer voucher / challan serial No is 9 digit numeric Field", dgvError)
                                End If

                                ' Book entry is refused for every organisation type other than A
                                ' and S.
                                If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Whether TDS deposited by book entry?") = "TRUE" Then
                                    AddGridText(i, "Whether TDS deposited by book entry?", "Whether TDS deposited by book entry?", "Book entry allow in goverment case only ", dgvError)
                                End If


                            End If


                        End If


                        ' Amount cells are cleaned for every row the way TRANSACTION does it:
                        ' blank becomes 0 and commas are removed, so the total test below can read
                        ' them with Val.
                        If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("TDS (Income Tax)").ToString().Trim = "" Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("TDS (Income Tax)") = 0
                        End If
                        If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("TDS (Income Tax)")).IndexOf(",") > 0 Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("TDS (Income Tax)") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("TDS (Income Tax)")).Replace(",", "")
                        End If
                        If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest").ToString().Trim = "" Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest") = 0
                        End If
                        If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest")).IndexOf(",") > 0 Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest")).Replace(",", "")
                        End If

                        If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Surcharge").ToString().Trim = "" Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Surcharge") = 0
                        End If
                        If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Surcharge")).IndexOf(",") > 0 Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Surcharge") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Surcharge")).Replace(",", "")
                        End If

                        If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Education Cess").ToString().Trim = "" Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Education Cess") = 0
                        End If
                        If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Education Cess")).IndexOf(",") > 0 Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Education Cess") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Education Cess")).Replace(",", "")
                        End If
                        If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others").ToString().Trim = "" Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others") = 0
                        End If
                        If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others")).IndexOf(",") > 0 Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others")).Replace(",", "")
                        End If

                        If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Total Tax Deposited").ToString().Trim = "" Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Total Tax Deposited") = 0
                        End If
                        If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Total Tax Deposited")).IndexOf(",") > 0 Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Total Tax Deposited") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Total Tax Deposited")).Replace(",", "")
                        End If

                        Try
                            ' Stores the first 10 characters of the date as CDate prints it in the
                            ' current culture. A value that does not convert is reported and left
                            ' unchanged.
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Date on which tax deposited") = Convert.ToString(CDate(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Date on which tax deposited").ToString().Trim)).Substring(0, 10)
                        Catch ex As Exception
                            AddGridText(i, "Date on which tax deposited", "Date on which tax deposited", "Date format is not correct : - dd/mm/yyyy", dgvError)
                        End Try
                        ' A value that IsDate rejects is not reported by this test. Example for FY
                        ' 2024: the cut-off is 31/03/2023, so 01/04/2023 passes and 31/03/2023 is
                        ' reported. There is no upper limit.
                        If Not IsDate(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Date on which tax deposited")) OrElse CDate(ConvertDateForSQL((DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Date on which tax deposited")))) > dtforstartdate Then
                        Else
                            AddGridText(i, "Date on which tax deposited", "Date on which tax deposited", "Invalid Date of Tax deposited, It Should be in Current Financial Year ", dgvError)
                        End If

                        If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest 1").ToString().Trim = "" Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest 1") = 0
                        End If
                        If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest 1")).IndexOf(",") > 0 Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest 1") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest 1")).Replace(",", "")
                        End If

                        ' Every character must be a digit, so a decimal value such as 12.50 is
                        ' reported because '.' is not a digit.
                        For j = 0 To DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest 1").ToString().Length - 1
                            If Not Char.IsDigit(CChar(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest 1").ToString().Substring(j, 1))) Then
                                AddGridText(i, "Interest 1", "Interest 1", "Interest should be Numeric", dgvError)
                            End If
                        Next

                        If DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others 1").ToString().Trim = "" Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others 1") = 0
                        End If
                        If Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others 1")).IndexOf(",") > 0 Then
                            DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others 1") = Convert.ToString(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others 1")).Replace(",", "")
                        End If

                        ' The same scan runs for Others 1, so a decimal point or a minus sign is
                        ' reported once for each such character.
                        For j = 0 To DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others 1").ToString().Length - 1
                            If Not Char.IsDigit(CChar(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others 1").ToString().Substring(j, 1))) Then
                                AddGridText(i, "Others 1", "Others 1", "Others should be Numeric", dgvError)
                            End If
                        Next

                        ' The total must equal TDS + surcharge + cess + fees + interest + others,
                        ' compared exactly with no rounding. Example: 10000 + 0 + 400 + 200 + 150
                        ' + 0 = 10750. Fees is not cleaned of commas above, so its commas are
                        ' removed inline before Val reads it.
                        If Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Total Tax Deposited").ToString()) <> (Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("TDS (Income Tax)").ToString()) + Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Surcharge").ToString()) + Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Education cess").ToString()) + Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Fees").ToString().Replace(",", "")) + Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Interest").ToString()) + Val(DSOrg.Tables("HeadEntryTaxDepositRevised").Rows(i).Item("Others").ToString())) Then
                            AddGridText(i, "Total Tax deposited", "Total Tax deposited", "Mismatch in total calculation", dgvError)
                        End If
                        pbr.Value = i
                    Next

                ' Checks salary rows. The employee must exist in the data bank, must not already
                ' have a salary record for the year and must not appear twice in the sheet, and
                ' each derived column must match its formula.
                Case "SALARY"
                    ' Salary sheets are read mostly by column position: 0 is the PAN, 1 the
                    ' employee code, and 2 to 25 the amounts. Reordering the sheet's columns
                    ' changes which values every check below reads.
                    checkMaxLength1()
                    Dim ClmDeductee As New eMailid
                    Dim pan, EmpCode As String
                    Dim j As Integer
                    Dim dRows() As DataRow
                    Dim StrOrg As String = Convert.ToString(getScalarValue("Select OrgType from OrganizationMaster where OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'"))
                    ' EMPCODE is aliased as [EMP CODE], so the same bracketed name works in the
                    ' filters below.
                    Dim dtpan As DataTable = getTable("Select DeducteeID,Deducteecode,pan,EMPCODE as [EMP CODE] from deducteemaster where  OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'")
                    ' Loaded once for the "already imported" tests of all three lookup paths.
                    Dim dtsalaryid As DataTable = getTable("Select Empid from EmployeesalaryDetails where finyear = " & gCurrentFinyear & " and OrgID = '" & My.Settings.gCurrentOrgID.ToString() & "'")
                    ' Unlike the deductee, transaction and deposit branches, this loop does not
                    ' test rows for the Deleted state.
                    For i = 0 To DSOrg.Tables(0).Rows.Count - 1


                        ' Columns 0 and 1 are read by position as PAN and employee code. A row
                        ' with both blank also gets the "either employee code or PAN" entry
                        ' further down.
                        If DSOrg.Tables(0).Rows(i).Item(0).ToString() = "" And DSOrg.Tables(0).Rows(i).Item(1).ToString() = "" Then
                            AddGridText(i, "PAN", "PAN", "PAN/EMP Sr. No. must be in Salary Sheet.", dgvError)
                        End If
                        pan = DSOrg.Tables(0).Rows(i).Item(0).ToString()
                        EmpCode = DSOrg.Tables(0).Rows(i).Item(1).ToString()
                        Dim dRow() As DataRow
                        ' Rows are matched by both keys, by code alone or by PAN alone. The last
                        ' ElseIf runs only when both are blank, a case the test above has already
                        ' reported once.
                        If pan <> "" And EmpCode <> "" Then
                            ' The filter reads the named PAN and EMPCODE columns, trimmed. The
                            ' choice of path uses the untrimmed text of columns 0 and 1.
                            If (dtpan.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & "' and [EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMPCODE"))) & "'").Length = 0) Then
                                AddGridText(i, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                            End If
                            dRow = dtpan.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & "' and [EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMPCODE"))) & "'")
                            If dRow.Length > 0 Then
                                ' A salary record for this year whose Empid equals the matched
                                ' DeducteeID means the employee's salary is already imported.
                                If dtsalaryid.Select("empid = '" & dRow(0).Item("DeducteeID") & "'").Length > 0 Then
                                    AddGridText(i, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                End If
                            End If
                            ' The row itself is among the matches, so more than one means a
                            ' duplicate. Every copy is reported.
                            dRows = DSOrg.Tables(0).Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & "' and [EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMPCODE"))) & "'")
                            If dRows.Length > 1 Then
                                AddGridText(i, "PAN", "PAN", "Duplicate PAN/EMP Sr. No. in Salary Sheet", dgvError)
                            End If
                        Else
                            If EmpCode <> "" Then
                                If dtpan.Select("[EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMPCODE"))) & "'").Length = 0 Then
                                    AddGridText(i, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                                End If
                                dRow = dtpan.Select("[EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMPCODE"))) & "'")
                                If dRow.Length > 0 Then
                                    If dtsalaryid.Select("empid = '" & dRow(0).Item("DeducteeID") & "'").Length > 0 Then
                                        AddGridText(i, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                    End If
                                End If
                                ' For code-only rows, sheet duplicates are found by [EMP CODE]
                                ' alone, so any other row with that code counts, whatever its PAN.
                                dRows = DSOrg.Tables(0).Select("[EMP CODE]='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMPCODE"))) & "'")
                                If dRows.Length > 1 Then
                                    AddGridText(i, "EMP CODE", "EMP CODE", "Duplicate EMP Sr. No. in Salary Sheet", dgvError)
                                End If
                            ElseIf pan <> "" Then
                                If dtpan.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & "'").Length = 0 Then
                                    AddGridText(i, "PAN", "PAN", "PAN/EMP Sr. No. not exists in Data Bank", dgvError)
                                End If
                                dRow = dtpan.Select("pan = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & "'")
                                If dRow.Length > 0 Then
                                    If dtsalaryid.Select("empid = '" & dRow(0).Item("DeducteeID") & "'").Length > 0 Then
                                        AddGridText(i, "PAN", "PAN", "Salary Record already imported please delete the previous Record", dgvError)
                                    End If
                                End If


                                dRows = DSOrg.Tables(0).Select("PAN='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("PAN"))) & "'")
                                If dRows.Length > 1 Then
                                    AddGridText(i, "PAN", "PAN", "Duplicate PAN in Salary Sheet", dgvError)
                                End If
                            ElseIf pan = "" And EmpCode = "" Then
                                AddGridText(i, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)
                            End If
                        End If
                        ' Columns 2 to 24 are salary amounts. Blanks become "0" so the sum checks
                        ' below compare numbers.
                        For j = 2 To 24
                            If DSOrg.Tables(0).Rows(i).Item(j).ToString() = "" Then
                                DSOrg.Tables(0).Rows(i).Item(j) = "0"
                            End If
                        Next

                        ' Column 6 must equal col2 + col3 + col4 - col5. Both sides are formatted
                        ' to two decimals before comparing. Example: 500000 + 20000 + 0 - 10000
                        ' gives "510000.00".
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(6))), "0.00") <> Format(Val(DSOrg.Tables(0).Rows(i).Item(2)) + Val(DSOrg.Tables(0).Rows(i).Item(3)) + Val(DSOrg.Tables(0).Rows(i).Item(4)) - Val(DSOrg.Tables(0).Rows(i).Item(5)), "0.00") Then
                            AddGridText(i, "332A+332B+332C-332D", "332A+332B+332C-332D", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 7 may be non-zero only for organisation types A and S.
                        Select Case StrOrg
                            Case "A", "S"

                            Case Else
                                ' Example: 2400 in column 7 is reported for any organisation type
                                ' other than A or S.
                                If Val(DSOrg.Tables(0).Rows(i).Item(7)) > 0 Then
                                    AddGridText(i, "333A", "333A", "Not applicable for Non Govt organization type", dgvError)
                                End If

                        End Select
                        ' Column 9 must equal col6 - (col7 + col8).
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(9))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(6)) - (Val(DSOrg.Tables(0).Rows(i).Item(7)) + Val(DSOrg.Tables(0).Rows(i).Item(8)))), "0.00") Then
                            AddGridText(i, "334", "334", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 12 must equal col9 + col10 + col11.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(12))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(9)) + Val(DSOrg.Tables(0).Rows(i).Item(11)) + Val(DSOrg.Tables(0).Rows(i).Item(10))), "0.00") Then
                            AddGridText(i, "336", "336", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 15 must equal col13 + col14.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(15))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(13)) + Val(DSOrg.Tables(0).Rows(i).Item(14))), "0.00") Then
                            AddGridText(i, "339", "339", "Mismatch in Calculation", dgvError)
                        End If
                        ' With roundoffsalflag set, column 16 passes if its two-decimal text
                        ' matches col12 - col15 or if both values agree after whole division by
                        ' 10. Example: 100000 - 23453 = 76547. An entered 76540 gives 7654 on both
                        ' sides and passes, while 76550 gives 7655 and is reported. And does not
                        ' short-circuit, so the CInt calls run on every row, and CInt throws on
                        ' non-numeric text, which ends validation.
                        If roundoffsalflag Then
                            Dim int1 As Integer
                            ' Math.DivRem returns the quotient, so this compares both values
                            ' divided by 10 with the remainder dropped. 123457 and 123451 both
                            ' give 12345.
                            If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(16))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(12)) - Val(DSOrg.Tables(0).Rows(i).Item(15))), "0.00") And Not (Math.DivRem(CInt(DSOrg.Tables(0).Rows(i).Item(16)), 10, int1) = Math.DivRem(CInt(DSOrg.Tables(0).Rows(i).Item(12) - DSOrg.Tables(0).Rows(i).Item(15)), 10, int1)) Then
                                AddGridText(i, "340", "340", "Mismatch in sum Calculation", dgvError)
                            End If
                        Else
                            ' With the flag off, this compares the Val results directly, with no
                            ' rounding. 76547.001 against 76547 is reported here but not by the
                            ' formatted test below.
                            If Not Val(DSOrg.Tables(0).Rows(i).Item(16)) = Val(DSOrg.Tables(0).Rows(i).Item(12)) - Val(DSOrg.Tables(0).Rows(i).Item(15)) Then
                                AddGridText(i, "340", "340", "Mismatch in sum Calculation", dgvError)
                            End If
                        End If

                        ' When the flag is off and the two-decimal texts also differ, the row gets
                        ' a second, identical "340" entry.
                        If Not roundoffsalflag AndAlso Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(16))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(12)) - Val(DSOrg.Tables(0).Rows(i).Item(15))), "0.00") Then
                            AddGridText(i, "340", "340", "Mismatch in sum Calculation", dgvError)
                        End If

                        ' Column 21 must equal col17 + col18 + col19 - col20.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(21))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(17)) + Val(DSOrg.Tables(0).Rows(i).Item(18)) + Val(DSOrg.Tables(0).Rows(i).Item(19)) - Val(DSOrg.Tables(0).Rows(i).Item(20))), "0.00") Then
                            AddGridText(i, "345", "345", "Mismatch in sum Calculation", dgvError)
                        End If
                        ' Column 25 must equal col21 - col24.
                        If Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(25))), "0.00") <> Format(CDbl(Val(DSOrg.Tables(0).Rows(i).Item(21)) - Val(DSOrg.Tables(0).Rows(i).Item(24))), "0.00") Then
                            AddGridText(i, "347", "347", "Mismatch in sum Calculation", dgvError)
                        End If
                        pbr.Value = i
                    Next


                ' Checks allowance rows. Each employee's rows are totalled, and the total must
                ' match a saved salary record that has no allowance rows yet.
                Case "ALLOWANCES"
                    checkMaxLength()
                    Dim ClmDeductee As New eMailid
                    Dim empcode As Object = ""
                    Dim pan As Object = ""
                    Dim selqry As Object = ""
                    Dim idd As Object = ""
                    Dim salaryid As Object = ""
                    Dim checksalaryid As String = ""
                    Dim chkallow As DataRow() = Nothing
                    ' Declared as Integer, so each addition converts the cell value to a whole
                    ' number.
                    Dim AllowanceAmount As Integer = 0
                    For i = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' Only the current row's blank amount becomes 0. The per-employee sum
                        ' below also reads later rows before their own turn comes.
                        If DSOrg.Tables(0).Rows(i).Item(3).ToString() = "" Or IsDBNull(DSOrg.Tables(0).Rows(i).Item(3)) = True Then
                            DSOrg.Tables(0).Rows(i).Item(3) = 0
                        End If
                        ' Columns 0 and 1 choose the lookup path. The sheet filters below use the
                        ' named columns [Employee Serial No] and [EMP PAN NO].
                        empcode = DSOrg.Tables(0).Rows(i).Item(0).ToString()
                        pan = DSOrg.Tables(0).Rows(i).Item(1).ToString()
                        ' The employee is identified by code and PAN, by code alone, or by PAN
                        ' alone. All sheet rows of that employee are summed, and a salary record
                        ' whose Allowance equals that total must exist.
                        If empcode <> "" And pan <> "" Then
                            ' EMPCODE goes through EmpCodeLiteral, so a numeric code such as "007"
                            ' is sent as 7 and any other code is quoted. The PAN is quoted with
                            ' its apostrophes doubled.
                            selqry = "Select DeducteeID from deducteemaster where EMPCODE=" & EmpCodeLiteral(empcode) & " and pan ='" & Replace(pan, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            ' Example: three rows for one employee of 12000, 9600 and 2400 give
                            ' AllowanceAmount 24000. That must equal
                            ' EmployeesalaryDetails.Allowance for the year.
                            chkallow = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("Employee Serial No"))) & "' and [EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP PAN NO"))) & "'")
                            AllowanceAmount = 0
                            For Each drA As DataRow In chkallow
                                ' The sum is held in an Integer, so each step rounds with banker's
                                ' rounding. Example: two cells of 2.5 give 4, not 5. 0 + 2.5 = 2.5
                                ' rounds to 2, then 2 + 2.5 = 4.5 rounds to 4.
                                AllowanceAmount = AllowanceAmount + drA.ItemArray(3)
                            Next

                            ' The DeducteeID found for the employee feeds both salary queries
                            ' below. A blank result means the employee is not in the data bank.
                            idd = getScalarValue(selqry)
                            ' The whole-number total goes into the query, so the salary record's
                            ' Allowance must equal it exactly for salaryid to be found.
                            selqry = "select Salaryid from EmployeesalaryDetails where Allowance=" & AllowanceAmount & " and Empid ='" & idd & "'  and  finyear = " & gCurrentFinyear & "and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            salaryid = getScalarValue(selqry)
                            ' Returns the salary id only when EmployeeAllowances already holds
                            ' rows for it. The "already imported" test below reads that result.
                            selqry = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where dr.Salaryid = '" & salaryid & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'" & " and  dr.finyear = " & gCurrentFinyear
                            checksalaryid = getScalarValue(selqry)
                        ElseIf empcode <> "" Then
                            selqry = "Select DeducteeID from deducteemaster where EMPCODE = " & EmpCodeLiteral(empcode) & " and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            chkallow = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("Employee Serial No"))) & "'")
                            AllowanceAmount = 0
                            For Each drA As DataRow In chkallow
                                AllowanceAmount = AllowanceAmount + drA.ItemArray(3)
                            Next
                            idd = getScalarValue(selqry)

                            selqry = "select Salaryid from EmployeesalaryDetails where Allowance=" & AllowanceAmount & " and Empid ='" & idd & "'  and  finyear = " & gCurrentFinyear
                            salaryid = getScalarValue(selqry)
                            selqry = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where ea.Salaryid = '" & salaryid & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'" & " and  dr.finyear = " & gCurrentFinyear
                            checksalaryid = getScalarValue(selqry)
                        ElseIf pan <> "" Then
                            selqry = "Select DeducteeID from deducteemaster where pan ='" & Replace(pan, "'", "''") & "'  and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            ' The PAN-only path skips DBNull amounts while summing. The other two
                            ' paths add every cell as read.
                            chkallow = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP PAN NO"))) & "'")
                            AllowanceAmount = 0
                            For Each drA As DataRow In chkallow
                                If IsDBNull(drA.ItemArray(3)) Then
                                Else
                                    AllowanceAmount = AllowanceAmount + drA.ItemArray(3)
                                End If
                            Next

                            idd = getScalarValue(selqry)
                            selqry = "select Salaryid from EmployeesalaryDetails where Allowance=" & AllowanceAmount & " and Empid ='" & idd & "'  and  finyear = " & gCurrentFinyear
                            salaryid = getScalarValue(selqry)
                            selqry = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeAllowances ea on dr.Salaryid = ea.Salaryid  where dr.Salaryid = '" & salaryid & "'" & "and dr.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'" & " and  dr.finyear = " & gCurrentFinyear
                            checksalaryid = getScalarValue(selqry)
                        ElseIf empcode = "" And pan = "" Then
                            ' idd, salaryid and checksalaryid are declared before the loop and are
                            ' not reset. A row with neither code nor PAN is therefore also judged
                            ' on the values left by the last employee looked up.
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)
                        End If
                        ' A non-blank result means allowance rows are already saved against the
                        ' matching salary record.
                        If checksalaryid <> "" Then
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "Allowances Record already imported", dgvError)
                        End If
                        ' Blank means no salary record for the year has an Allowance equal to the
                        ' sheet total.
                        If salaryid = "" Then
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "Allowances Amount is not match with Salary Record", dgvError)
                        End If
                        If idd = "" Then
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Sr. No. is not exists in Data Bank", dgvError)
                        End If
                    Next
                ' Checks Chapter VI-A deduction rows. It compares each employee's column 6 total
                ' with CapVI, looks for details already imported, and checks section and
                ' description against fixed lists.
                Case "DEDUCTIONS VIA 80C,80CCC,80CCD"
                    checkMaxLength()
                    Dim ClmDeductee As New eMailid
                    Dim empcode, pan, selq, idd, selqry, idds, salaryid As Object
                    selq = ""
                    idd = ""
                    selqry = ""
                    idds = ""
                    salaryid = ""
                    Dim chkded() As Object
                    chkded = Nothing
                    Dim DeducteeAmount As Integer
                    DeducteeAmount = 0
                    Dim dtap As DataSet
                    Dim dtap1 As DataSet
                    ' Section and Desc each return a DataSet whose first table lists the valid
                    ' entries. Both are loaded once, before the loop.
                    dtap = Section()
                    dtap1 = Desc()
                    Dim drapprp() As DataRow
                    For i = 0 To DSOrg.Tables(0).Rows.Count - 1
                        ' Blanks in columns 4 to 6 become "0", for the current row only.
                        For j As Integer = 4 To 6
                            If DSOrg.Tables(0).Rows(i).Item(j).ToString() = "" Then
                                DSOrg.Tables(0).Rows(i).Item(j) = "0"
                            End If
                        Next
                        ' As in ALLOWANCES, positions 0 and 1 choose the path, while the sheet
                        ' filters use [Employee Serial No] and [EMP PAN NO].
                        empcode = DSOrg.Tables(0).Rows(i).Item(0).ToString()
                        pan = DSOrg.Tables(0).Rows(i).Item(1).ToString()

                        ' Column 6 holds the amount, summed over all rows of the same employee, to
                        ' compare with CapVI from the salary record.
                        If empcode <> "" And pan <> "" Then
                            selq = "Select DeducteeID from deducteemaster where EMPCODE=" & EmpCodeLiteral(empcode) & " and pan ='" & Replace(pan, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            chkded = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("Employee Serial No"))) & "' and [EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP PAN NO"))) & "'")
                            DeducteeAmount = 0
                            For Each drm As DataRow In chkded
                                ' Column 6 is added into an Integer, so decimals are rounded at
                                ' each step, as in the allowance branch.
                                DeducteeAmount = DeducteeAmount + drm.ItemArray(6)
                            Next
                            idd = getScalarValue(selq)
                            selqry = "select CapVI from EmployeesalaryDetails where Empid ='" & idd & "'  and  finyear = " & gCurrentFinyear
                            ' idds holds the CapVI of the employee's salary record for the year,
                            ' and the amount test below reads it.
                            idds = getScalarValue(selqry)
                            ' Any saved Chapter VI-A row other than 'others' for this employee and
                            ' year counts as already imported.
                            selq = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & idd & "'   and [Section] not like 'others' and  dr.finyear = " & gCurrentFinyear
                            salaryid = getScalarValue(selq)
                        ElseIf empcode <> "" Then
                            selq = "Select DeducteeID from deducteemaster where EMPCODE = " & EmpCodeLiteral(empcode) & " and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            chkded = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("Employee Serial No"))) & "'")
                            DeducteeAmount = 0
                            For Each drm As DataRow In chkded
                                DeducteeAmount = DeducteeAmount + drm.ItemArray(6)
                            Next
                            idd = getScalarValue(selq)
                            selqry = "select CapVI from EmployeesalaryDetails where Empid ='" & idd & "'  and  finyear = " & gCurrentFinyear
                            idds = getScalarValue(selqry)
                            selq = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & idd & "'   and [Section] not like 'others' and  dr.finyear = " & gCurrentFinyear
                            salaryid = getScalarValue(selq)
                        ElseIf pan <> "" Then
                            selq = "Select DeducteeID from deducteemaster where pan ='" & Replace(pan, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            idd = getScalarValue(selq)
                            chkded = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP PAN NO"))) & "'")
                            DeducteeAmount = 0
                            For Each drm As DataRow In chkded
                                DeducteeAmount = DeducteeAmount + drm.ItemArray(6)
                            Next
                            selqry = "select CapVI from EmployeesalaryDetails where Empid ='" & idd & "'  and  finyear = " & gCurrentFinyear
                            idds = getScalarValue(selqry)
                            selq = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & idd & "'  and [Section] not like 'others' and  dr.finyear = " & gCurrentFinyear
                            salaryid = getScalarValue(selq)
                        ElseIf empcode = "" And pan = "" Then
                            ' As in ALLOWANCES, idd, idds and salaryid keep their previous values,
                            ' so a row with neither key is also judged on the last employee looked
                            ' up.
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)
                        End If
                        ' Any saved Chapter VI-A detail other than "others" marks the employee as
                        ' already imported, whichever section it holds.
                        If salaryid <> "" Then
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "Deductions Record already imported", dgvError)
                        End If
                        ' The amount is compared with CapVI only while CapVI is below 100000. At
                        ' or above that, no amount mismatch is reported.
                        If idds < 100000 Then
                            ' Example: a CapVI of 45000 passes against sheet rows of 30000 and
                            ' 15000, but is reported against a single row of 40000.
                            If idds <> DeducteeAmount Then
                                AddGridText(i, "EMP PAN NO", "EMP PAN NO", "Deductions Amount is not macth with Salary Record", dgvError)
                            End If
                        End If
                        If idd = "" Then
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Sr. No. is not exists in Data Bankr", dgvError)
                        End If
                        ' Section and description must both exist in the lists returned by Section
                        ' and Desc.
                        drapprp = dtap.Tables(0).Select("Section='" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("SECTION"))) & "'")
                        If drapprp.Length < 1 Then
                            AddGridText(i, "Section", "Section", "Section in Deduction VI A is not match as per structure.", dgvError)
                        End If
                        ' The description is checked on its own, apart from SECTION. A valid
                        ' section with a description from another section passes both tests.
                        drapprp = dtap1.Tables(0).Select("DESCRIPTION ='" & LTrim(RTrim(Replace(DSOrg.Tables(0).Rows(i).Item("DESCRIPTION"), "'", "''"))) & "'")
                        If drapprp.Length < 1 Then
                            AddGridText(i, "DESCRIPTION", "DESCRIPTION", "Description in Deduction VI A is not match as per structure.", dgvError)
                        End If

                    Next

                ' Follows the 80C branch with shifted columns: the amounts are in columns 3 to 5,
                ' column 5 is totalled and matched against OTH, and column 2 is checked against
                ' the OthSection list.
                Case "DEDUCTIONS OTHER VIA"
                    checkMaxLength()
                    Dim ClmDeductee As New eMailid
                    Dim empcode, pan, selq, idd, selqry, idds, salaryid As Object

                    selq = ""
                    idd = ""
                    selqry = ""
                    idds = ""
                    salaryid = ""

                    Dim chkded() As Object
                    chkded = Nothing
                    Dim DeducteeAmount As Integer
                    DeducteeAmount = 0
                    Dim dtap As DataSet
                    dtap = OthSection()
                    For i = 0 To DSOrg.Tables(0).Rows.Count - 1
                        For j As Integer = 3 To 5
                            If DSOrg.Tables(0).Rows(i).Item(j).ToString() = "" Then
                                DSOrg.Tables(0).Rows(i).Item(j) = "0"
                            End If
                        Next
                        empcode = DSOrg.Tables(0).Rows(i).Item(0).ToString()
                        pan = DSOrg.Tables(0).Rows(i).Item(1).ToString()

                        ' Column 5 holds the amount. The employee's rows are summed and matched
                        ' against OTH in the salary record.
                        If empcode <> "" And pan <> "" Then
                            selq = "Select DeducteeID from deducteemaster where EMPCODE=" & EmpCodeLiteral(empcode) & " and pan ='" & Replace(pan, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            chkded = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("Employee Serial No"))) & "' and [EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP PAN NO"))) & "'")
                            DeducteeAmount = 0
                            For Each dro As DataRow In chkded
                                DeducteeAmount = DeducteeAmount + dro.ItemArray(5)
                            Next
                            idd = getScalarValue(selq)
                            ' Returns the orgid only when a salary record has OTH equal to the
                            ' sheet total, so blank means no match.
                            selqry = "select orgid from EmployeesalaryDetails where OTH=" & DeducteeAmount & " and Empid ='" & idd & "'  and  finyear = " & gCurrentFinyear
                            ' idds is the orgid of a salary record whose OTH equals the sheet
                            ' total. It is used only as a found-or-not marker.
                            idds = getScalarValue(selqry)
                            ' An existing 'others' Chapter VI-A row for this employee and year
                            ' counts as already imported.
                            selq = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & idd & "'  and [Section] like 'others'and  dr.finyear = " & gCurrentFinyear
                            salaryid = getScalarValue(selq)
                        ElseIf empcode <> "" Then
                            selq = "Select DeducteeID from deducteemaster where EMPCODE = " & EmpCodeLiteral(empcode) & " and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            chkded = DSOrg.Tables(0).Select("[Employee Serial No] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("Employee Serial No"))) & "'")
                            DeducteeAmount = 0
                            For Each dro As DataRow In chkded
                                DeducteeAmount = DeducteeAmount + dro.ItemArray(5)
                            Next
                            idd = getScalarValue(selq)
                            selqry = "select orgid from EmployeesalaryDetails where OTH=" & DeducteeAmount & " and Empid ='" & idd & "'  and  finyear = " & gCurrentFinyear
                            idds = getScalarValue(selqry)
                            selq = "Select dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & idd & "'  and [Section] like 'others'and  dr.finyear = " & gCurrentFinyear
                            salaryid = getScalarValue(selq)
                        ElseIf pan <> "" Then
                            selq = "Select DeducteeID from deducteemaster where pan ='" & Replace(pan, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'"
                            chkded = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(i).Item("EMP PAN NO"))) & "'")
                            idd = getScalarValue(selq)
                            DeducteeAmount = 0
                            For Each dro As DataRow In chkded
                                DeducteeAmount = DeducteeAmount + dro.ItemArray(5)
                            Next
                            selqry = "select orgid from EmployeesalaryDetails where OTH = " & DeducteeAmount & " and Empid ='" & idd & "'  and  finyear = " & gCurrentFinyear
                            idds = getScalarValue(selqry)
                            selq = "Select distinct dr.Salaryid from EmployeesalaryDetails dr inner join EmployeeChapVIADetails ea on dr.Salaryid = ea.Salaryid  where dr.empid = '" & idd & "' and [Section] like 'others'and  dr.finyear = " & gCurrentFinyear
                            salaryid = getScalarValue(selq)
                        ElseIf empcode = "" And pan = "" Then
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "Please enter either employee code or PAN No.", dgvError)
                        End If
                        ' A saved "others" Chapter VI-A row for this employee and year marks the
                        ' sheet rows as already imported.
                        If salaryid <> "" Then
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "Allowance already imported", dgvError)
                        End If
                        ' Example: sheet rows of 5000 and 2500 for one employee need an OTH of
                        ' 7500 in the salary record. Any other OTH finds no record and adds this
                        ' entry.
                        If idds = "" Then
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "Deductions Amount is not macthed with Salary Master", dgvError)
                        End If
                        If idd = "" Then
                            AddGridText(i, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Code is exists in Data Bank", dgvError)
                        End If

                        Dim drapprp() As DataRow
                        ' The section name comes from column 2 and must exist in the list returned
                        ' by OthSection.
                        drapprp = dtap.Tables(0).Select("OtherSections ='" & LTrim(RTrim(Replace(DSOrg.Tables(0).Rows(i).Item(2), "'", "''"))) & "'")
                        If drapprp.Length < 1 Then
                            AddGridText(i, "SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", "SECTIONS OTHER THAN CHAPTER VIA 80CCF TO 80U", "Section details not match with master given.", dgvError)
                        End If

                    Next
            End Select
            ' Reached only when every row was checked without an exception.
            pbr.Value = 0

        Catch ex As Exception
            ' The exception is added to the error grid, and the progress bar is reset.
            AddGridText(pbr.Value, "Validation", "Validation", "Validation could not be completed: " & ex.Message, dgvError)
            pbr.Value = 0

        End Try
    End Sub

    ''' <summary>
    ''' Builds an EMPCODE literal for SQL. Text that parses as a number under the invariant culture
    ''' is emitted unquoted, so "007" becomes 7 and "1,234" becomes 1234. Anything else is quoted
    ''' with its single quotes doubled, so AB'7 becomes 'AB''7'. A blank code does not parse and
    ''' becomes ''.
    ''' </summary>
    Private Function EmpCodeLiteral(ByVal value As Object) As String
        ' Convert.ToString gives "" for Nothing and DBNull, and Trim drops surrounding spaces, so
        ' " 12 " is sent as 12.
        Dim text As String = Convert.ToString(value).Trim()
        Dim number As Decimal
        ' NumberStyles.Number accepts a sign, a decimal point, group commas and surrounding
        ' spaces. The invariant culture keeps the result independent of the machine's regional
        ' settings.
        If Decimal.TryParse(text, NumberStyles.Number, CultureInfo.InvariantCulture, number) Then
            ' Decimal keeps the scale it was parsed with, so "12.50" is sent as 12.50 and "007" as
            ' 7. NumberStyles.Number also accepts a trailing sign, so "12-" becomes -12.
            Return number.ToString(CultureInfo.InvariantCulture)
        End If
        ' Text with an exponent or parentheses, such as "1e3" or "(5)", fails NumberStyles.Number
        ' and is quoted as it stands.
        Return "'" & text.Replace("'", "''") & "'"
    End Function


End Class

' Checks the rows of an imported Excel sheet before they are saved, choosing the rules by the
' import type in sImpType: deductee masters for Form 15G or 15H, Form 15GH basic rows, or Form
' 15GH income detail rows. Each failed check adds one row to the error grid through AddGridText,
' and the progress bar pbr follows the row index. Lookup tables and saved deductee or form records
' are read through ClsDLDataManager, and they are keyed by the current organisation, financial
' year and quarter. Some numeric cells are rewritten in place in the DataSet. Option Compare Text
' makes every VB = and <> string comparison here case-insensitive, though String.Equals and Regex
' are not affected by it.
Option Compare Text
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports DataAccessLayer
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Windows.Forms
Imports System.Windows.Forms.MessageBox
Imports Telerik.WinControls.UI
Imports System.Text.RegularExpressions
Imports System.Net.Http.Headers

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns nothing; the outcome is the set of rows left in dgvError (one per failed check, so a
    ''' row can add several), plus any numeric cells rewritten in the first table of DSOrg. The rw
    ''' index passed to AddGridText is the 0-based position in that table.
    ''' </summary>
    Public Sub ValidateExcelDataForm15GH(ByVal DSOrg As DataSet, ByRef dgvError As RadGridView)
        Dim rw As Integer = 0
        Dim ret As Boolean = False
        ' Cleared first so that errors from an earlier validation run are not mixed with this
        ' run's results.
        dgvError.Rows.Clear()
        Dim formatstring As String = ""
        ' Builds the quarter key matched against the Quarter column of saved form records, for
        ' example gCurrentQuarter 2 gives "Q2".
        Dim qtr As String = "Q" & CStr(modCommon.gCurrentQuarter)
        Try
            pbr.Minimum = 0
            ' The maximum is count - 1 because each loop pass sets pbr.Value to rw, which runs
            ' from 0 to count - 1; for a 10-row sheet the last pass sets 9.
            pbr.Maximum = DSOrg.Tables(0).Rows.Count - 1

            ' Any sImpType other than the four cases runs no checks; the grid stays empty and only
            ' the progress reset runs.
            Select Case sImpType
                Case "DEDUCTEE15G"
                    ' Each branch calls checkMaxLength once, before its row loop reads any cell.
                    checkMaxLength()
                    Dim ee As New GenricClass.eMailid
                    Dim dtMail As New DataTable
                    ' Loads the PAN and FirstName of every deductee already saved for the current
                    ' organisation once, so the per-row duplicate test at the end filters this
                    ' table in memory instead of querying the database for each row.
                    dtMail = DataAccessLayer.ClsDLDataManager.getTable("select PAN,FirstName from DeducteeMaster15GH where OrgID = '" & My.Settings.gCurrentOrgID & "'", True, False)
                    Dim objPAN As New GenricClass.PANDeductee
                    Dim dtPickCode35 As New DataTable
                    dtPickCode35 = DataAccessLayer.ClsDLDataManager.getTable("select order1,text from pickcode where pickcode = 35", True, False)
                    Dim dtPickCode4 As New DataTable
                    ' The texts under pick code 4 are the accepted State values; the State cell
                    ' must equal one of them exactly.
                    dtPickCode4 = DataAccessLayer.ClsDLDataManager.getTable("select order1,text from pickcode where pickcode = 4", True, False)
                    For rw = 0 To DSOrg.Tables(0).Rows.Count - 1
                        Dim DR() As DataRow
                        ' Deleted rows are skipped, since reading a field of a deleted DataRow
                        ' throws; the progress bar still advances for them.
                        If DSOrg.Tables(0).Rows(rw).RowState = DataRowState.Deleted Then
                        Else
                            ' Every check below runs independently of the others, so a row with a
                            ' blank Name and a blank State gets two error rows.
                            If DSOrg.Tables(0).Rows(rw)("Name").ToString.Trim = "" Then
                                AddGridText(rw, "Name", "Name", "Name cannot be Blank", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("State").ToString.Trim = "" Then
                                AddGridText(rw, "State", "State", "State cannot be Blank", dgvError)
                            End If
                            ' A blank State normally also fails this lookup, so a blank cell
                            ' usually adds a second State error after the blank message.
                            If dtPickCode4.Select("text = '" & DSOrg.Tables(0).Rows(rw)("State") & "'").Length = 0 Then
                                AddGridText(rw, "State", "State", "Please check State in Excel sheet You have entered " & DSOrg.Tables(0).Rows(rw)("State") & ".", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("Gender").ToString.Trim = "" Then
                                AddGridText(rw, "Gender", "Gender", "Gender cannot be Blank", dgvError)
                            ElseIf DSOrg.Tables(0).Rows(rw)("Gender").ToString.Trim.ToUpper <> "MALE" And DSOrg.Tables(0).Rows(rw)("Gender").ToString.Trim.ToUpper <> "FEMALE" Then
                                AddGridText(rw, "Gender", "Gender", "Please check Gender in Excel sheet You have entered " & DSOrg.Tables(0).Rows(rw)("Gender") & ".", dgvError)
                            End If
                            ' A PIN of "0" or an empty cell is accepted as no PIN; any other value
                            ' must be exactly 6 characters after trimming, so "40001" fails and
                            ' "400001" passes. Only the length is tested here, not whether the
                            ' characters are digits.
                            If DSOrg.Tables(0).Rows(rw)("PIN").ToString.Trim <> "0" Then
                                If Len(DSOrg.Tables(0).Rows(rw)("PIN").ToString.Trim) > 0 And Not Len(DSOrg.Tables(0).Rows(rw)("PIN").ToString.Trim) = 6 Then
                                    AddGridText(rw, "Pin Code", "PIN", "Invalid PinCode", dgvError)
                                End If
                            End If

                            If DSOrg.Tables(0).Rows(rw)("PAN").ToString.Trim = "" Then
                                AddGridText(rw, "PAN", "PAN", "PAN cannot be left Blank", dgvError)
                            End If
                            ' Runs whether or not the blank check above fired; the PAN is
                            ' upper-cased but not trimmed before Panformatcheck sees it.
                            If objPAN.Panformatcheck(UCase(DSOrg.Tables(0).Rows(rw)("PAN").ToString)) = False Then
                                AddGridText(rw, "PAN", "PAN", "Invalid PAN", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("Designation").ToString.Trim = "" Then
                                AddGridText(rw, "Designation", "Designation", "Designation cannot be Blank", dgvError)
                            End If
                            ' The limits use the trimmed text, so a designation of 21 characters
                            ' fails and one of 20 passes; the same applies to the 5 and 10
                            ' character limits below.
                            If DSOrg.Tables(0).Rows(rw)("Designation").ToString.Trim.Length > 20 Then
                                AddGridText(rw, "Designation", "Designation", "Designation length cannot be exceed 20 charachters", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("STD Code").ToString.Trim.Length > 5 Then
                                AddGridText(rw, "STD Code", "STD Code", "STD Code length cannot be exceed 5 charachters", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("Telephone").ToString.Trim.Length > 10 Then
                                AddGridText(rw, "Telephone", "Telephone", "Telephone length cannot be exceed 10 charachters", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("Mobile").ToString.Trim.Length > 10 Then
                                AddGridText(rw, "Mobile", "Mobile", "Mobile length cannot be exceed 10 charachters", dgvError)
                            End If
                            ' PANNOTAVBL, PANAPPLIED and PANINVALID (in any case) skip the
                            ' duplicate lookup, so several deductees can carry the same
                            ' placeholder PAN.
                            Dim strValue As String = Convert.ToString((LTrim(RTrim(DSOrg.Tables(0).Rows(rw)("PAN")))))
                            If UCase(strValue) = ("PANNOTAVBL") Or UCase(strValue) = ("PANAPPLIED") Or UCase(strValue) = ("PANINVALID") Then
                                Dim stvalue As String = ""
                            Else
                                'Quotes in the name from Excel are doubled for the filter.
                                DR = dtMail.Select("pan='" & DSOrg.Tables(0).Rows(rw)("pan").ToString.Trim & "' and firstname='" & Replace(DSOrg.Tables(0).Rows(rw)("Name").ToString, "'", "''") & "'")
                                If Not DR.Length < 1 Then
                                    AddGridText(rw, "PAN", "PAN", "Deductee Name Already Exists with Same Pan, Name or PAN of Deductee should be diffrent", dgvError)
                                End If
                            End If
                        End If
                        ' Set after the deleted-row test, so the bar moves on every pass of the
                        ' loop.
                        pbr.Value = rw
                    Next
                ' Runs the same checks as the 15G deductee branch, adds a Date of Birth check, and
                ' loads no pick code 35 table.
                Case "DEDUCTEE15H"
                    checkMaxLength()
                    Dim ee As New GenricClass.eMailid
                    Dim dtMail As New DataTable
                    dtMail = DataAccessLayer.ClsDLDataManager.getTable("select PAN,FirstName from DeducteeMaster15GH where OrgID = '" & My.Settings.gCurrentOrgID & "'", True, False)
                    Dim objPAN As New GenricClass.PANDeductee
                    Dim dtPickCode4 As New DataTable
                    dtPickCode4 = DataAccessLayer.ClsDLDataManager.getTable("select order1,text from pickcode where pickcode = 4", True, False)
                    For rw = 0 To DSOrg.Tables(0).Rows.Count - 1
                        Dim DR() As DataRow
                        If DSOrg.Tables(0).Rows(rw).RowState = DataRowState.Deleted Then
                        Else
                            If DSOrg.Tables(0).Rows(rw)("Name").ToString.Trim = "" Then
                                AddGridText(rw, "Name", "Name", "Name cannot be Blank", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("State").ToString.Trim = "" Then
                                AddGridText(rw, "State", "State", "State cannot be Blank", dgvError)
                            End If
                            If dtPickCode4.Select("text = '" & DSOrg.Tables(0).Rows(rw)("State") & "'").Length = 0 Then
                                AddGridText(rw, "State", "State", "Please check State in Excel sheet You have entered " & DSOrg.Tables(0).Rows(rw)("State") & ".", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("Gender").ToString.Trim = "" Then
                                AddGridText(rw, "Gender", "Gender", "Gender cannot be Blank", dgvError)
                            ElseIf DSOrg.Tables(0).Rows(rw)("Gender").ToString.Trim.ToUpper <> "MALE" And DSOrg.Tables(0).Rows(rw)("Gender").ToString.Trim.ToUpper <> "FEMALE" Then
                                AddGridText(rw, "Gender", "Gender", "Please check Gender in Excel sheet You have entered " & DSOrg.Tables(0).Rows(rw)("Gender") & ".", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("PIN").ToString.Trim <> "0" Then
                                If Len(DSOrg.Tables(0).Rows(rw)("PIN").ToString.Trim) > 0 And Not Len(DSOrg.Tables(0).Rows(rw)("PIN").ToString.Trim) = 6 Then
                                    AddGridText(rw, "Pin Code", "PIN", "Invalid PinCode", dgvError)
                                End If
                            End If

                            If DSOrg.Tables(0).Rows(rw)("PAN").ToString.Trim = "" Then
                                AddGridText(rw, "PAN", "PAN", "PAN cannot be left Blank", dgvError)
                            End If
                            If objPAN.Panformatcheck(UCase(DSOrg.Tables(0).Rows(rw)("PAN").ToString)) = False Then
                                AddGridText(rw, "PAN", "PAN", "Invalid PAN", dgvError)
                            End If
                            Dim dateobtn As Boolean
                            dateobtn = False
                            ' The date must be present, must be parseable by IsDate, and must fall
                            ' strictly before today; each failure adds only its own message.
                            If DSOrg.Tables(0).Rows(rw)("Date of Birth").ToString.Trim = "" Then
                                AddGridText(rw, "Date of Birth", "Date of Birth", "Date of Birth cannot be Blank", dgvError)
                            Else
                                If Not IsDate(DSOrg.Tables(0).Rows(rw)("Date of Birth")) Then
                                    AddGridText(rw, "Date of Birth", "Date of Birth", "Invalid Date of Birth.", dgvError)
                                Else
                                    ' Compared with Now.Date, which is midnight today, so a birth
                                    ' date equal to today fails and yesterday's date passes.
                                    If Not CDate(DSOrg.Tables(0).Rows(rw)("Date of Birth")) < Now.Date Then
                                        AddGridText(rw, "Date of Birth", "Date of Birth", "Date of Birth can not be greater than or equal to current date.", dgvError)
                                    Else
                                        dateobtn = True
                                    End If
                                End If
                            End If

                            If DSOrg.Tables(0).Rows(rw)("Designation").ToString.Trim = "" Then
                                AddGridText(rw, "Designation", "Designation", "Designation cannot be Blank", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("Designation").ToString.Trim.Length > 20 Then
                                AddGridText(rw, "Designation", "Designation", "Designation length cannot be exceed 20 charachters", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("STD Code").ToString.Trim.Length > 5 Then
                                AddGridText(rw, "STD Code", "STD Code", "STD Code length cannot be exceed 5 charachters", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("Telephone").ToString.Trim.Length > 10 Then
                                AddGridText(rw, "Telephone", "Telephone", "Telephone length cannot be exceed 10 charachters", dgvError)
                            End If
                            If DSOrg.Tables(0).Rows(rw)("Mobile").ToString.Trim.Length > 10 Then
                                AddGridText(rw, "Mobile", "Mobile", "Mobile length cannot be exceed 10 charachters", dgvError)
                            End If
                            Dim strValue As String = Convert.ToString((LTrim(RTrim(DSOrg.Tables(0).Rows(rw)("PAN")))))
                            Dim ss As String
                            ' Placeholder PANs again skip the in-memory duplicate test against
                            ' saved deductees.
                            If UCase(strValue) = ("PANNOTAVBL") Or UCase(strValue) = ("PANAPPLIED") Or UCase(strValue) = ("PANINVALID") Then
                                ss = ""
                            Else
                                'Quotes in the name from Excel are doubled for the filter.
                                DR = dtMail.Select("pan='" & DSOrg.Tables(0).Rows(rw)("pan").ToString.Trim & "' and firstname='" & Replace(DSOrg.Tables(0).Rows(rw)("Name").ToString, "'", "''") & "'")
                                If Not DR.Length < 1 Then
                                    AddGridText(rw, "PAN", "PAN", "Deductee Name Already Exists with Same Pan, Name or PAN of Deductee should be diffrent", dgvError)
                                End If
                            End If
                        End If
                        pbr.Value = rw
                    Next
                ' Checks Form 15GH basic rows. A row with a form type needs a PAN that maps to a
                ' saved deductee of that form type and a well-formed Unique Identification No.
                ' That number must not already be saved for the current year and quarter, and it
                ' must not repeat within the sheet.
                Case "Form 15GH"
                    checkMaxLength()
                    Dim objPANDeductee As New GenricClass.PANDeductee
                    Dim pKeyDeductee As Object = ""
                    Dim strPANNo As Object = ""
                    Dim strStr As Object = ""
                    ' pKey, pKeyIdNumber and DR are declared outside the row loop, cleared at the
                    ' start of each row and set only in the lookup branch. A row with a blank or
                    ' placeholder PAN is checked at the lines below against the cleared values.
                    Dim pKey As Object = ""
                    Dim strIDNumber As Object = ""
                    Dim pKeyIdNumber As String = ""
                    Dim DR() As DataRow = Nothing
                    Dim formType1 As String = ""
                    Dim strSTRIDNumber As String = ""
                    If True Then
                        ' Each row is checked afresh; only the values cleared at the start of the
                        ' pass and the shared formatstring and finYearFormatted carry over between
                        ' rows.
                        For rw = 0 To DSOrg.Tables(0).Rows.Count - 1
                            pKey = ""
                            pKeyIdNumber = ""
                            DR = Nothing

                            ' Column 0 is read by position as the PAN column; this message is
                            ' added alongside the blank-PAN message further down, so an empty PAN
                            ' cell reports twice.
                            If DSOrg.Tables(0).Rows(rw)(0).ToString = "" Then
                                AddGridText(rw, "EMP PAN NO", "EMP PAN NO", "PAN/EMP Sr. No. must be in Form 15GH Sheet.", dgvError)
                            End If
                            ' A DBNull cell's ToString is an empty string, so a null PAN cell
                            ' yields "" here.
                            strPANNo = IIf(IsDBNull(DSOrg.Tables(0).Rows(rw)(0).ToString()) = True, "", DSOrg.Tables(0).Rows(rw)(0).ToString())
                            ' A blank or null Form Type reduces the whole row to the single
                            ' form-type error at the end of the pass; no other check runs for it.
                            If IsDBNull(DSOrg.Tables(0).Rows(rw)("Form Type")) = True Or Convert.ToString(DSOrg.Tables(0).Rows(rw)("Form Type")) = "" Then
                                formType1 = ""
                            Else
                                formType1 = Convert.ToString(DSOrg.Tables(0).Rows(rw)("Form Type"))
                            End If
                            If formType1 <> "" Then
                                If IsDBNull(DSOrg.Tables(0).Rows(rw)("Unique Identification No")) = True Or Convert.ToString(DSOrg.Tables(0).Rows(rw)("Unique Identification No")) = "" Then
                                    AddGridText(rw, "Unique Identification No", "Unique Identification No", "Unique Identification No. cannot be blank", dgvError)
                                End If

                                If strPANNo <> "" Then
                                    ' Unlike the deductee imports, a placeholder PAN is rejected
                                    ' outright in this sheet.
                                    If strPANNo.ToString.ToUpper = ("PANNOTAVBL") Or strPANNo.ToString.ToUpper = ("PANAPPLIED") Or strPANNo.ToString.ToUpper = ("PANINVALID") Then
                                        AddGridText(rw, "EMP PAN NO", "EMP PAN NO", "Please enter Valid PAN No.", dgvError)
                                    Else
                                        ' The deductee must be saved under the same form type as
                                        ' the row, so a deductee saved for 15G is not found for a
                                        ' 15H row. The checks below treat an empty result as not
                                        ' found.
                                        strStr = "Select DeducteeID from deducteemaster15GH where pan ='" & Replace(strPANNo.ToString, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'  and FormType='" & Replace(formType1.ToString, "'", "''") & "' "
                                        pKey = DataAccessLayer.ClsDLDataManager.GetScalarValue(strStr)
                                        strSTRIDNumber = IIf(IsDBNull(DSOrg.Tables(0).Rows(rw)("Unique Identification No").ToString()) = True, "", DSOrg.Tables(0).Rows(rw)("Unique Identification No").ToString())
                                        ' Looks for this deductee's Unique Identification No among
                                        ' the form records already saved for the current financial
                                        ' year and quarter; a hit means the row was imported
                                        ' before.
                                        strStr = "Select ea.UIDNumber from TableForm15GH ea where ea.DeducteeId = '" & pKey & "' and ea.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and ea.UIDNumber='" & Replace(strSTRIDNumber.ToString(), "'", "''") & "' and ea.finyear = " & gCurrentFinyear & " and ea.Quarter='" & qtr & "' "
                                        pKeyIdNumber = DataAccessLayer.ClsDLDataManager.GetScalarValue(strStr)
                                        ' When the number is already saved, the sheet is searched
                                        ' for rows with the same PAN and number; otherwise the
                                        ' sheet is searched for any row with the same number,
                                        ' whatever its PAN.
                                        If pKey <> "" And pKeyIdNumber <> "" Then
                                            DR = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & strPANNo.ToString & "' and [Unique Identification No]='" & pKeyIdNumber.ToString & "' ")
                                        Else
                                            If strSTRIDNumber <> "" Then
                                                DR = DSOrg.Tables(0).Select("[Unique Identification No]='" & strSTRIDNumber.ToString & "'")
                                            Else
                                                DR = DSOrg.Tables(0).Select("[Unique Identification No]='" & strSTRIDNumber.ToString & "'")
                                            End If
                                        End If
                                    End If
                                Else
                                    ' A blank PAN also leaves pKey empty, so the deductee
                                    ' check below reports it.
                                    AddGridText(rw, "EMP PAN NO", "EMP PAN NO", "Please enter either employee PAN No.", dgvError)
                                End If
                                ' The message names the form type, for example "Deductee is not
                                ' exists for form type 15H in Data Bank".
                                If pKey = "" Then
                                    AddGridText(rw, "EMP PAN NO", "EMP PAN NO", "Deductee is not exists for form type " & formType1 & " in Data Bank", dgvError)
                                End If
                                ' pKeyIdNumber is non-empty only when the saved-record lookup
                                ' found this number, so this marks a re-import.
                                If pKeyIdNumber <> "" Then
                                    AddGridText(rw, "Unique Identification No", "Unique Identification No", "Unique Identification No. already imported", dgvError)
                                End If
                                ' DR can still be Nothing here when no lookup has run on this
                                ' row.
                                If DR IsNot Nothing AndAlso DR.Length > 0 Then
                                    ' The sheet search includes the current row itself, so a
                                    ' length of 1 is the row alone; with two rows sharing a
                                    ' number, each of them is flagged.
                                    If DR.Length > 1 Then
                                        AddGridText(rw, "Unique Identification No", "Unique Identification No", "Unique Identification No. cannot be duplicate", dgvError)
                                    End If
                                End If

                                If IsDBNull(DSOrg.Tables(0).Rows(rw)("Form Type")) = True Or Convert.ToString(DSOrg.Tables(0).Rows(rw)("Form Type")) = "" Then
                                    AddGridText(rw, "Form Type", "Form Type", "Please select form type", dgvError)
                                Else
                                    ' Under Option Compare Text "15g" also selects the G pattern;
                                    ' any other non-blank form type, including "15H", selects the
                                    ' H pattern.
                                    If Convert.ToString(DSOrg.Tables(0).Rows(rw)("Form Type")) = "15G" Then
                                        ' The pattern is the form letter, then 9 digits, then 6
                                        ' digits of financial year, then a TAN shaped as four
                                        ' letters, five digits and one letter. The regex is not
                                        ' anchored, so IsMatch also succeeds when this shape
                                        ' appears inside a longer string.
                                        formatstring = "(?<GI>[G])+(?<GII>\d{9})(?<GIII>\d{6})(?<GIV>[A-Z]{4}\d{5}[A-Z]{1})"
                                    Else
                                        formatstring = "(?<GI>[H])+(?<GII>\d{9})(?<GIII>\d{6})(?<GIV>[A-Z]{4}\d{5}[A-Z]{1})"
                                    End If

                                    ' The regex ignores case, so lower-case letters in the number
                                    ' still count as a valid format.
                                    If Regex.IsMatch(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Unique Identification No")), formatstring, RegexOptions.IgnoreCase) Then
                                        Try
                                            Dim m As Match = Regex.Match(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Unique Identification No")), formatstring, RegexOptions.IgnoreCase)
                                            Dim appYear As String = m.Groups("GIII").Value
                                            ' For gCurrentFinyear 2023 this gives "2023" &
                                            ' "2024".Remove(0, 2) = "202324", which must equal the
                                            ' six digits after the first nine. finYearFormatted is
                                            ' shared state and is rewritten on every matching row.
                                            finYearFormatted = CStr(gCurrentFinyear) & CStr(gCurrentFinyear + 1).Remove(0, 2)
                                            ' String.Equals compares ordinally and ignores Option
                                            ' Compare Text, so the year digits must match exactly.
                                            If Not String.Equals(appYear, finYearFormatted) Then
                                                AddGridText(rw, "Unique Identification No", "Unique Identification No", "Financial year in UIDNumber does not match with financial year selected.", dgvError)
                                            End If
                                            Dim strTAN As String = m.Groups("GIV").Value
                                            ' This comparison is ordinal and case-sensitive, so a
                                            ' TAN written in lower case inside the number passes
                                            ' the format test but fails here unless gCurrentTaNNo
                                            ' has the same case.
                                            If Not String.Equals(strTAN, gCurrentTaNNo) Then
                                                AddGridText(rw, "Unique Identification No", "Unique Identification No", "TAN in UIDNumber does not match with the TAN selected.", dgvError)
                                            End If
                                        Catch e As Exception
                                        End Try

                                    End If
                                    ' Tests the same value and pattern as the block above, so
                                    ' exactly one of the two blocks reports for a given number;
                                    ' this one gives the format message matching the form type.
                                    If Not Regex.IsMatch(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Unique Identification No")), formatstring, RegexOptions.IgnoreCase) Then
                                        Dim m As Match = Regex.Match(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Unique Identification No")), formatstring, RegexOptions.IgnoreCase)
                                        Dim appYear As String = m.Groups("GIII").Value
                                        If Convert.ToString(DSOrg.Tables(0).Rows(rw)("Form Type")) = "15G" Then
                                            AddGridText(rw, "Unique Identification No", "Unique Identification No", "Unique Identification Number Format should be First Char G Followed by 9 Digits Then Financial Year and TAN.", dgvError)
                                        Else
                                            AddGridText(rw, "Unique Identification No", "Unique Identification No", "Unique Identification Number Format should be First Char H Followed by 9 Digits Then Financial Year and TAN.", dgvError)
                                        End If
                                    End If
                                End If

                                ' A blank value is reported, and the assessment-year check that
                                ' follows applies only to non-blank values.
                                If DSOrg.Tables(0).Rows(rw)("Whether assessed to tax").ToString.Trim = "" Then
                                    AddGridText(rw, "Whether assessed to tax", "Whether assessed to tax", "Whether assessed to tax cannot be Blank", dgvError)

                                End If
                                If DSOrg.Tables(0).Rows(rw)("Whether assessed to tax").ToString.Trim <> "" Then
                                    ' The = comparison is case-insensitive here, so "yes" or "YES"
                                    ' also makes the latest assessment year mandatory; any other
                                    ' non-blank answer accepts a blank year.
                                    If DSOrg.Tables(0).Rows(rw)("Whether assessed to tax").ToString.Trim = "Yes" And DSOrg.Tables(0).Rows(rw)("If yes latest assessment year").ToString.Trim = "" Then
                                        AddGridText(rw, "If yes latest assessment year", "If yes latest assessment year", "If yes, latest assessment year cannot be Blank", dgvError)
                                    End If
                                End If
                                ' A blank or all-space cell is written back as 0 in the DataSet,
                                ' so the saved row holds 0 rather than an empty value.
                                If DSOrg.Tables(0).Rows(rw)("Estimated income").ToString.Trim = "" Then
                                    DSOrg.Tables(0).Rows(rw)("Estimated income") = 0
                                End If
                                ' Commas are stripped only when one appears after the first
                                ' character; Val then reads the leading number, so "1,25,000"
                                ' becomes "125000" and "1,234.50" becomes "1234.5".
                                If Convert.ToString(DSOrg.Tables(0).Rows(rw)("Estimated income")).IndexOf(",") > 0 Then
                                    DSOrg.Tables(0).Rows(rw)("Estimated income") = Convert.ToString(Val(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Estimated income")).Replace(",", "")))
                                End If
                                ' Only the first character of the untrimmed text is tested, so "
                                ' 500" and "-500" are reported while "5abc" passes.
                                If (Char.IsDigit(DSOrg.Tables(0).Rows(rw)("Estimated income").ToString.Substring(0, 1)) = False) Then
                                    AddGridText(rw, "Estimated income", "Estimated income", "Estimated income should be Numeric", dgvError)
                                End If

                                ' Same normalisation as Estimated income: blank becomes 0, inner
                                ' commas are removed through Val, and the first character must be
                                ' a digit.
                                If DSOrg.Tables(0).Rows(rw)("Estimated total income of the PY").ToString.Trim = "" Then
                                    DSOrg.Tables(0).Rows(rw)("Estimated total income of the PY") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables(0).Rows(rw)("Estimated total income of the PY")).IndexOf(",") > 0 Then
                                    DSOrg.Tables(0).Rows(rw)("Estimated total income of the PY") = Convert.ToString(Val(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Estimated total income of the PY")).Replace(",", "")))
                                End If
                                If (Char.IsDigit(DSOrg.Tables(0).Rows(rw)("Estimated total income of the PY").ToString.Substring(0, 1)) = False) Then
                                    AddGridText(rw, "Estimated total income of the PY", "Estimated total income of the PY", "Estimated total income of the PY should be Numeric", dgvError)
                                End If

                                ' Same rules as the amount columns; the message uses the form's
                                ' dotted label, while the cell is read by its column name.
                                If DSOrg.Tables(0).Rows(rw)("Total No of Form No 15G filed").ToString.Trim = "" Then
                                    DSOrg.Tables(0).Rows(rw)("Total No of Form No 15G filed") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables(0).Rows(rw)("Total No of Form No 15G filed")).IndexOf(",") > 0 Then
                                    DSOrg.Tables(0).Rows(rw)("Total No of Form No 15G filed") = Convert.ToString(Val(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Total No of Form No 15G filed")).Replace(",", "")))
                                End If
                                If (Char.IsDigit(DSOrg.Tables(0).Rows(rw)("Total No of Form No 15G filed").ToString.Substring(0, 1)) = False) Then
                                    AddGridText(rw, "Total No of Form No 15G filed", "Total No. of Form No. 15G filed", "Total No. of Form No. 15G filed should be Numeric", dgvError)
                                End If

                                ' Same rules again; for example "2,00,000" is stored back as
                                ' "200000" before the digit test.
                                If DSOrg.Tables(0).Rows(rw)("Aggregate amount of income").ToString.Trim = "" Then
                                    DSOrg.Tables(0).Rows(rw)("Aggregate amount of income") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables(0).Rows(rw)("Aggregate amount of income")).IndexOf(",") > 0 Then
                                    DSOrg.Tables(0).Rows(rw)("Aggregate amount of income") = Convert.ToString(Val(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Aggregate amount of income")).Replace(",", "")))
                                End If
                                If (Char.IsDigit(DSOrg.Tables(0).Rows(rw)("Aggregate amount of income").ToString.Substring(0, 1)) = False) Then
                                    AddGridText(rw, "Aggregate amount of income", "Aggregate amount of income", "Aggregate amount of  income should be Numeric", dgvError)
                                End If

                                ' The received date only has to be present and parseable; no range
                                ' check against the financial year or quarter is made.
                                If IsDBNull(DSOrg.Tables(0).Rows(rw)("Date on which Declaration is received")) = True Or Convert.ToString(DSOrg.Tables(0).Rows(rw)("Date on which Declaration is received")) = "" Then
                                    AddGridText(rw, "Date on which Declaration is received", "Date on which Declaration is received", "Invalid Date on which Declaration is received", dgvError)
                                Else
                                    ' Any exception while testing the value gives the same message
                                    ' as an unparseable date.
                                    Try
                                        If IsDate(DSOrg.Tables(0).Rows(rw)("Date on which Declaration is received")) Then
                                        Else
                                            AddGridText(rw, "Date on which Declaration is received", "Date on which Declaration is received", "Invalid Date on which Declaration is received", dgvError)
                                        End If
                                    Catch ex As Exception
                                        AddGridText(rw, "Date on which Declaration is received", "Date on which Declaration is received", "Invalid Date on which Declaration is received", dgvError)
                                    End Try

                                End If

                                ' Same blank-to-zero, comma-stripping and first-digit rules as the
                                ' other amount columns.
                                If DSOrg.Tables(0).Rows(rw)("Amount of income paid").ToString.Trim = "" Then
                                    DSOrg.Tables(0).Rows(rw)("Amount of income paid") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables(0).Rows(rw)("Amount of income paid")).IndexOf(",") > 0 Then
                                    DSOrg.Tables(0).Rows(rw)("Amount of income paid") = Convert.ToString(Val(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Amount of income paid")).Replace(",", "")))
                                End If
                                If (Char.IsDigit(DSOrg.Tables(0).Rows(rw)("Amount of income paid").ToString.Substring(0, 1)) = False) Then
                                    AddGridText(rw, "Amount of income paid", "Amount of income paid", "Amount of income paid should be Numeric", dgvError)
                                End If

                                ' Like the received date, the paid/credited date needs only to be
                                ' present and parseable, and a failure of any kind gives the same
                                ' message.
                                If IsDBNull(DSOrg.Tables(0).Rows(rw)("Date on which the income has been paid/credited")) = True Or Convert.ToString(DSOrg.Tables(0).Rows(rw)("Date on which the income has been paid/credited")) = "" Then
                                    AddGridText(rw, "Date on which the income has been paid/credited", "Date on which the income has been paid/credited", "Invalid Date on which the  income has been paid/credited", dgvError)
                                Else
                                    Try
                                        If IsDate(DSOrg.Tables(0).Rows(rw)("Date on which the income has been paid/credited")) Then
                                        Else
                                            AddGridText(rw, "Date on which the income has been paid/credited", "Date on which the income has been paid/credited", "Invalid Date on which the income has been paid/credited", dgvError)
                                        End If
                                    Catch ex As Exception
                                        AddGridText(rw, "Date on which the income has been paid/credited", "Date on which the income has been paid/credited", "Invalid Date on which the income has been paid/credited", dgvError)
                                    End Try

                                End If
                            Else
                                ' Rows with no form type end here with this single error.
                                AddGridText(rw, "Form Type", "Form Type", "Please select form type", dgvError)
                            End If
                            ' Set on every row, whether or not its checks passed.
                            pbr.Value = rw
                        Next
                    End If
                ' Checks Form 15GH income detail rows. The deductee must exist, and, unlike the
                ' basic sheet, the Unique Identification No must already be saved in the basic
                ' form records for the current year, quarter and form type. Detail rows can only
                ' pass after their basic rows have been imported.
                Case "Form 15GH Detail"
                    checkMaxLength()
                    Dim objPANDeductee As New GenricClass.PANDeductee
                    Dim pKey As Object = ""
                    Dim strPANNo As Object = ""
                    Dim strStr As Object = ""
                    Dim pKeyDeductee As Object = ""
                    Dim pKeyIdNumber As Object = ""
                    Dim DeducteeId As String = ""
                    Dim DR() As DataRow = Nothing
                    Dim formType1 As String = ""
                    Dim dtrecttype As DataTable
                    If True Then
                        ' The values cleared at the start of each pass keep one row's lookups from
                        ' leaking into the next; a row whose lookups are skipped therefore gets
                        ' the not-exists and not-matched errors below.
                        For rw = 0 To DSOrg.Tables(0).Rows.Count - 1
                            pKeyDeductee = ""
                            pKeyIdNumber = ""
                            DeducteeId = ""
                            DR = Nothing

                            ' The message is added alongside the blank-PAN message further down,
                            ' so an empty column 0 reports twice.
                            If DSOrg.Tables(0).Rows(rw)(0).ToString = "" Then
                                AddGridText(rw, "EMP PAN NO", "EMP PAN NO", "PAN No. must be in Form 15GH Sheet.", dgvError)
                            End If
                            strPANNo = IIf(IsDBNull(DSOrg.Tables(0).Rows(rw)(0).ToString()) = True, "", DSOrg.Tables(0).Rows(rw)(0).ToString())
                            If IsDBNull(DSOrg.Tables(0).Rows(rw)("Form Type")) = True Or Convert.ToString(DSOrg.Tables(0).Rows(rw)("Form Type")) = "" Then
                                formType1 = ""
                            Else
                                formType1 = Convert.ToString(DSOrg.Tables(0).Rows(rw)("Form Type"))
                            End If
                            If formType1 <> "" Then
                                If IsDBNull(DSOrg.Tables(0).Rows(rw)("Unique Identification No")) = True Or Convert.ToString(DSOrg.Tables(0).Rows(rw)("Unique Identification No")) = "" Then
                                    AddGridText(rw, "Unique Identification No", "Unique Identification No", "Unique Identification No. cannot be blank", dgvError)
                                End If
                                If strPANNo <> "" Then
                                    ' A placeholder PAN is reported here and skips the lookups, so
                                    ' the checks below see the values cleared for this row.
                                    If strPANNo.ToString.ToUpper = ("PANNOTAVBL") Or strPANNo.ToString.ToUpper = ("PANAPPLIED") Or strPANNo.ToString.ToUpper = ("PANINVALID") Then
                                        AddGridText(rw, "EMP PAN NO", "EMP PAN NO", "Please enter Valid PAN No.", dgvError)
                                    Else
                                        ' The deductee is looked up by PAN, organisation and form
                                        ' type, the same key as in the basic sheet.
                                        strStr = "Select DeducteeID from deducteemaster15GH where Pan = '" & Replace(strPANNo.ToString, "'", "''") & "' and orgid = '" & My.Settings.gCurrentOrgID.ToString & "'  and FormType='" & Replace(formType1.ToString, "'", "''") & "' "
                                        pKeyDeductee = DataAccessLayer.ClsDLDataManager.GetScalarValue(strStr)

                                        ' Unlike the basic sheet, this lookup also filters the
                                        ' saved record on FormType, so a number saved under 15G
                                        ' does not match a 15H detail row.
                                        strStr = "Select ea.UIDNumber from TableForm15GH ea where ea.DeducteeID = '" & pKeyDeductee & "' and ea.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and ea.UIDNumber='" & Replace(Convert.ToString((DSOrg.Tables(0).Rows(rw)("Unique Identification No"))).ToString(), "'", "''") & "' and ea.finyear = " & gCurrentFinyear & " and ea.Quarter='" & qtr & "' and FormType='" & Replace(formType1.ToString, "'", "''") & "'"
                                        pKeyIdNumber = DataAccessLayer.ClsDLDataManager.GetScalarValue(strStr)
                                        strStr = "Select Distinct ea.deducteeID from IncomeDetailsForm15GH ea where ea.UIDNumber = '" & pKeyIdNumber & "' and ea.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and ea.finyear = " & gCurrentFinyear & " and ea.Quarter='" & qtr & "' "
                                        DeducteeId = DataAccessLayer.ClsDLDataManager.GetScalarValue(strStr)
                                        DR = DSOrg.Tables(0).Select("[EMP PAN NO] = '" & LTrim(RTrim(DSOrg.Tables(0).Rows(rw)("EMP PAN NO"))) & "'")
                                    End If
                                Else
                                    AddGridText(rw, "EMP PAN NO", "EMP PAN NO", "Please enter PAN No.", dgvError)
                                End If
                                ' Reported for an unknown PAN and also for blank or placeholder
                                ' PANs, whose lookups were skipped.
                                If pKeyDeductee = "" Then
                                    AddGridText(rw, "EMP PAN NO", "EMP PAN NO", "Deductee is not exists for form type " & formType1 & " in Data Bank", dgvError)
                                End If
                                ' An empty result means no saved basic record carries this number
                                ' for the current year, quarter and form type, so the basic row
                                ' has to be imported first.
                                If pKeyIdNumber = "" Then
                                    AddGridText(rw, "Unique Identification No", "Unique Identification No", "Unique Identification No. is not match in income basic details", dgvError)
                                End If
                                If IsDBNull(DSOrg.Tables(0).Rows(rw)("Form Type")) = True Or Convert.ToString(DSOrg.Tables(0).Rows(rw)("Form Type")) = "" Then
                                    AddGridText(rw, "Form Type", "Form Type", "Please select form type.", dgvError)
                                Else
                                    ' As in the basic sheet, "15G" in any case selects the G
                                    ' pattern and every other form type the H pattern.
                                    If Convert.ToString(DSOrg.Tables(0).Rows(rw)("Form Type")) = "15G" Then
                                        formatstring = "(?<GI>[G])+(?<GII>\d{9})(?<GIII>\d{6})(?<GIV>[A-Z]{4}\d{5}[A-Z]{1})"
                                    Else
                                        formatstring = "(?<GI>[H])+(?<GII>\d{9})(?<GIII>\d{6})(?<GIV>[A-Z]{4}\d{5}[A-Z]{1})"
                                    End If

                                    ' The year and TAN parts are checked exactly as in the basic
                                    ' sheet: "202324" for financial year 2023, and an ordinal,
                                    ' case-sensitive TAN comparison.
                                    If Regex.IsMatch(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Unique Identification No")), formatstring, RegexOptions.IgnoreCase) Then
                                        Try
                                            Dim m As Match = Regex.Match(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Unique Identification No")), formatstring, RegexOptions.IgnoreCase)
                                            Dim appYear As String = m.Groups("GIII").Value
                                            finYearFormatted = CStr(gCurrentFinyear) & CStr(gCurrentFinyear + 1).Remove(0, 2)
                                            If Not String.Equals(appYear, finYearFormatted) Then
                                                AddGridText(rw, "Unique Identification No", "Unique Identification No", "Financial year in UIDNumber does not match with financial year selected.", dgvError)
                                            End If
                                            Dim strTAN As String = m.Groups("GIV").Value
                                            If Not String.Equals(strTAN, gCurrentTaNNo) Then
                                                AddGridText(rw, "Unique Identification No", "Unique Identification No", "TAN in UIDNumber does not match with the TAN selected.", dgvError)
                                            End If
                                        Catch e As Exception
                                        End Try

                                    End If
                                    ' Mutually exclusive with the block above, since both test the
                                    ' same value and pattern.
                                    If Not Regex.IsMatch(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Unique Identification No")), formatstring, RegexOptions.IgnoreCase) Then
                                        Dim m As Match = Regex.Match(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Unique Identification No")), formatstring, RegexOptions.IgnoreCase)
                                        Dim appYear As String = m.Groups("GIII").Value
                                        If Convert.ToString(DSOrg.Tables(0).Rows(rw)("Form Type")) = "15G" Then
                                            AddGridText(rw, "Unique Identification No", "Unique Identification No", "Unique Identification Number Format should be First Char G Followed by 9 Digits Then Financial Year and TAN.", dgvError)
                                        Else
                                            AddGridText(rw, "Unique Identification No", "Unique Identification No", "Unique Identification Number Format should be First Char H Followed by 9 Digits Then Financial Year and TAN.", dgvError)
                                        End If
                                    End If
                                End If
                                ' The account or identification number only has to be non-blank;
                                ' its format is not checked.
                                If IsDBNull(DSOrg.Tables(0).Rows(rw)("Identification No Or relevent/Account No")) = True Or Convert.ToString(DSOrg.Tables(0).Rows(rw)("Identification No Or relevent/Account No")) = "" Then
                                    AddGridText(rw, "Identification No Or relevent/Account No", "Identification No Or relevent/Account No", "Identification No. Or relevent/Account No. cannot be blank", dgvError)
                                End If
                                If IsDBNull(DSOrg.Tables(0).Rows(rw)("Nature of income")) = True Or Convert.ToString(DSOrg.Tables(0).Rows(rw)("Nature of income")) = "" Then
                                    AddGridText(rw, "Nature of income", "Nature of income", "Nature of income cannot be blank", dgvError)
                                End If
                                ' A blank Section is reported; otherwise only 15G rows with
                                ' Section 194 or 194EE get the further deductee check below.
                                If IsDBNull(DSOrg.Tables(0).Rows(rw)("Section")) = True Or Convert.ToString(DSOrg.Tables(0).Rows(rw)("Section")) = "" Then
                                    AddGridText(rw, "Section", "Section", "Please select the Section", dgvError)
                                Else
                                    If Convert.ToString(DSOrg.Tables(0).Rows(rw)("Form Type")) = "15G" Then
                                        ' Reads the saved deductee's RecptType and RecState; when
                                        ' the deductee was not found, the table is expected to be
                                        ' empty and the check is skipped.
                                        dtrecttype = DataAccessLayer.ClsDLDataManager.getTable("Select dm.DeducteeId,dm.RecptType,dm.RecState from deducteemaster15GH dm where dm.orgid='" & My.Settings.gCurrentOrgID.ToString & "' and dm.deducteeId='" & pKeyDeductee.ToString & "' ", True, False)
                                        ' Option Compare Text makes "194ee" match as well.
                                        If ((DSOrg.Tables(0).Rows(rw)("Section").ToString() = "194") Or (DSOrg.Tables(0).Rows(rw)("Section").ToString() = "194EE")) Then
                                            If dtrecttype.Rows.Count > 0 Then
                                                ' The error is added when RecState is "1" or when
                                                ' RecptType is blank, using the first row returned
                                                ' for the deductee.
                                                If dtrecttype.Rows(0)("RecState").ToString() = "1" Then
                                                    AddGridText(rw, "Section", "Section", "In Case tax is deductible u/s 194/194EE assessee should be individual resident.", dgvError)
                                                ElseIf dtrecttype.Rows(0)("RecptType").ToString() = "" And dtrecttype.Rows(0)("RecptType").ToString() <> "1" Then
                                                    AddGridText(rw, "Section", "Section", "In Case tax is deductible u/s 194/194EE assessee should be individual resident.", dgvError)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If


                                ' Same blank-to-zero, comma-stripping and first-digit rules as the
                                ' basic sheet's amounts; "10,000" is stored back as "10000".
                                If DSOrg.Tables(0).Rows(rw)("Amount of Income").ToString.Trim = "" Then
                                    DSOrg.Tables(0).Rows(rw)("Amount of Income") = 0
                                End If
                                If Convert.ToString(DSOrg.Tables(0).Rows(rw)("Amount of Income")).IndexOf(",") > 0 Then
                                    DSOrg.Tables(0).Rows(rw)("Amount of Income") = Convert.ToString(Val(Convert.ToString(DSOrg.Tables(0).Rows(rw)("Amount of Income")).Replace(",", "")))
                                End If
                                If (Char.IsDigit(DSOrg.Tables(0).Rows(rw)("Amount of Income").ToString.Substring(0, 1)) = False) Then
                                    AddGridText(rw, "Amount of Income", "Amount of Income", "Amount of Income should be Numeric", dgvError)
                                End If
                            Else
                                ' Rows with no form type get only this error.
                                AddGridText(rw, "Form Type", "Form Type", "Please select form type.", dgvError)
                            End If
                            ' Advances the bar once per row, including rows that stopped at the
                            ' form-type error.
                            pbr.Value = rw
                        Next
                    End If
            End Select
            ' Resets the bar after the loop so the next run starts from 0.
            pbr.Value = 0
        Catch ex As Exception
            ' An exception in any branch, such as a column name missing from the sheet, stops
            ' validation at the current row; error rows added before it stay in dgvError.
            getErrorMsg()
            pbr.Value = 0
        End Try
    End Sub

End Class

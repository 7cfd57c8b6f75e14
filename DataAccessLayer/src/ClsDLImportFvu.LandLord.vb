' Checks whether a TDS return read from a '^'-delimited FVU file is already in the database, reads
' the financial year out of such a file, and copies landlord PAN and name pairs from a salary
' record into two DataSet tables. Each record arrives as a string array split on '^'.
' IsDataAlreadyImported turns the quarter field into a month list through GetchlnMnth, then looks
' for existing deposit rows by form code, TAN, year and months. IsDataAlreadyImported and
' getLandLordData both read the class-level FileFinYear to choose tables and layouts, so it must
' already hold the file's year, such as the value GetFinyearTDSFile returns. getLandLordData
' writes only into DatasetFVU.
Imports System.IO
Imports BussinessLayer

Partial Public Class ClsDLImportFvu

#Region "Functions"
    ''' <summary>
    ''' Returns True when the database already holds deposit rows for the same form code (field 4),
    ''' TAN (field 12), financial year and quarter months as the record. For a 24Q fourth-quarter
    ''' record it also returns True when salary details exist for that TAN and year. The year is the
    ''' first four characters of field 16, so 201617 gives 2016. If anything inside throws, the
    ''' empty Catch lets the function fall through and return its default, False.
    ''' </summary>
    Private Function IsDataAlreadyImported(ByVal eitems As String()) As Boolean

        Try
            ' Turns the quarter in field 17 into a parenthesised month list for the SQL IN clause;
            ' Q3, for example, becomes (7,8,9).
            Dim strqtr As String = GetchlnMnth(eitems(17))
            ' Parsing to Integer and back means only digits reach the unquoted FinYear comparison;
            ' a non-numeric prefix, or a field shorter than four characters, throws before any
            ' query is built.
            Dim strFinYear As String = Integer.Parse(eitems(16).Substring(0, 4), Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
            Dim strsql As String = String.Empty
            Dim id As String
            ' FileFinYear, not the record's own year, picks the table: 2013 and later query
            ' headentrytaxdeposit2013, earlier years query headentrytaxdeposit. The two queries
            ' are otherwise the same.
            Select Case FileFinYear
                Case Is >= 2013
                    ' Single quotes in the form code and TAN are doubled so they stay inside the
                    ' SQL literals. Organisations with ArchiveOrg other than 0 are excluded, and
                    ' the joins require the org to appear in both organizationmaster and
                    ' OrgTDSDetail.
                    strsql = "SELECT headentrytaxdeposit2013.Orgid FROM (headentrytaxdeposit2013 INNER JOIN organizationmaster ON headentrytaxdeposit2013.Orgid = organizationmaster.OrgId) INNER JOIN OrgTDSDetail ON (headentrytaxdeposit2013.Orgid = OrgTDSDetail.Orgid) AND (organizationmaster.OrgId = OrgTDSDetail.Orgid) WHERE (((headentrytaxdeposit2013.FormCode)='" & eitems(4).Replace("'", "''") & "')) AND ((OrgTDSDetail.TAN)='" & eitems(12).Replace("'", "''") & "') AND ((organizationmaster.ArchiveOrg)=0) AND ((headentrytaxdeposit2013.FinYear)=" & strFinYear & ") AND ((headentrytaxdeposit2013.ChallanMonth) In " & strqtr & ")"
                Case Else
                    strsql = "SELECT headentrytaxdeposit.Orgid FROM (headentrytaxdeposit INNER JOIN organizationmaster ON headentrytaxdeposit.Orgid = organizationmaster.OrgId) INNER JOIN OrgTDSDetail ON (headentrytaxdeposit.Orgid = OrgTDSDetail.Orgid) AND (organizationmaster.OrgId = OrgTDSDetail.Orgid) WHERE (((headentrytaxdeposit.FormCode)='" & eitems(4).Replace("'", "''") & "')) AND ((OrgTDSDetail.TAN)='" & eitems(12).Replace("'", "''") & "') AND ((organizationmaster.ArchiveOrg)=0) AND ((headentrytaxdeposit.FinYear)=" & strFinYear & ") AND ((headentrytaxdeposit.ChallanMonth) In " & strqtr & ")"
            End Select


            ' Any Orgid that comes back counts as a match; an empty result means no deposit rows
            ' exist for that form, TAN, year and quarter.
            id = ClsDLDataManager.GetScalarValue(strsql)

            ' Len treats Nothing as 0, so a null scalar result falls through to the second check
            ' just like an empty string.
            If Len(id) > 0 Then
                Return True

            ElseIf eitems(4) = "24Q" And eitems(17) = "Q4" Then
                ' Only a 24Q Q4 record gets this second lookup, which reports the return as
                ' imported when any salary row for the TAN and year has fld1a above zero, even
                ' with no deposit rows for months 10 to 12. VB's And evaluates both comparisons in
                ' the condition.
                strsql = "SELECT EmployeesalaryDetails.Orgid FROM (EmployeesalaryDetails INNER JOIN organizationmaster ON EmployeesalaryDetails.Orgid = organizationmaster.OrgId) INNER JOIN OrgTDSDetail ON (EmployeesalaryDetails.Orgid = OrgTDSDetail.Orgid) AND (organizationmaster.OrgId = OrgTDSDetail.Orgid) WHERE ((OrgTDSDetail.TAN)='" & eitems(12).Replace("'", "''") & "') AND ((organizationmaster.ArchiveOrg)=0) AND ((EmployeesalaryDetails.FinYear)=" & strFinYear & ") AND ((EmployeesalaryDetails.fld1a) > 0)"
                id = ClsDLDataManager.GetScalarValue(strsql)
                If Len(id) > 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                ' Other forms or quarters with no deposit rows are treated as not yet imported.
                Return False
            End If

        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Maps a quarter code, with or without the Q prefix and ignoring surrounding spaces, to the
    ''' months stored as ChallanMonth: Q1 or 1 gives (1,2,3), up to Q4 or 4 giving (10,11,12). Any
    ''' other input, including Nothing, which Trim turns into an empty string, returns an empty
    ''' string.
    ''' </summary>
    Public Function GetchlnMnth(ByVal qtr As String) As String

        Dim strqtr As String = ""
        Select Case Trim(qtr)
            Case "Q1", "1"
                strqtr = "(1,2,3)"
            Case "Q2", "2"
                strqtr = "(4,5,6)"
            Case "Q3", "3"
                strqtr = "(7,8,9)"
            Case "Q4", "4"
                strqtr = "(10,11,12)"
        End Select

        Return strqtr

    End Function

    ''' <summary>
    ''' Reads the whole file and returns field 16 of the BH line divided by 100; FH lines and all
    ''' other record types are skipped. Reading goes on after a BH line, so the last BH line in the
    ''' file wins, and a file with none returns 0, the Integer default.
    ''' </summary>
    Public Function GetFinyearTDSFile(ByVal Importfilepath As String) As Integer
        Dim strdtupld As String = ""
        Dim emitems As String()
        ' The Using block closes the reader even if a conversion further down throws.
        Using objstrrd As New StreamReader(Importfilepath)

        While objstrrd.EndOfStream = False
            strdtupld = objstrrd.ReadLine

            ' Len of Nothing is 0, so the first test already rejects a null line, and blank lines
            ' are skipped before splitting.
            If Len(strdtupld) > 0 And IsNothing(strdtupld) = False Then
                ' Fields are split on every '^', so element 1 is the second value on the line and
                ' holds the record type.
                emitems = strdtupld.Split("^")
                Select Case emitems(1)
                    Case "FH"
                        Continue While
                    Case "BH"
                        ' The string field is divided as a Double and then converted to Integer
                        ' with rounding to nearest: 201617 / 100 is 2016.17, which becomes 2016. A
                        ' non-numeric field throws here, and this method has no Try to catch it.
                        GetFinyearTDSFile = (emitems(16) / 100)
                    Case Else
                        Continue While
                End Select
            End If
        End While
        End Using

    End Function
    ''' <summary>
    ''' For each of up to four landlord PAN/name pairs in the record, adds one row to
    ''' EmployeeHRAWithLandLordPAN and a matching row to EmployeeHRAWithLandLordPANRevised, tagged
    ''' with Orgid, salaryid and FileFinYear. Returns True when it finishes, including when
    ''' FileFinYear is before 2016 and nothing is added. On an exception it logs the error and
    ''' returns False, and any rows added before the failure stay in both tables.
    ''' </summary>
    Public Function getLandLordData(ByVal emitems As String(), ByVal Orgid As String, ByVal salaryid As String) As Boolean
        Try
            getLandLordData = False
            If FileFinYear >= 2016 Then
                Dim rowCounter As Integer = 0
                ' TXT imports carry the four pairs in fields 40 to 47; other sources carry them
                ' one position later, in fields 41 to 48. Each layout applies the same checks pair
                ' by pair.
                If IsFVUImportFromTXT Then
                    ' The first pair is kept only when isPan returns True for its PAN field, so a
                    ' name on its own is dropped unless that check also passes; the later pairs
                    ' need just one non-empty field.
                    If (emitems(40) <> "" Or emitems(41) <> "") And isPan(emitems(40)) Then
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Add()
                        ' Rows.Add() appends a blank row, so Count - 1 is that row's index. The
                        ' index is recomputed for each table because the two tables can hold
                        ' different numbers of rows.
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Salaryid") = salaryid
                        ' Each table row gets its own new Guid, so the plain and Revised copies of
                        ' a landlord never share a Rowid.
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordPAN") = emitems(40)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordName") = emitems(41)

                        '****************** For Revised 
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Add()
                        ' The Revised copy gets the same values, which keeps both tables in step
                        ' for every pair that is added.
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordPAN") = emitems(40)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordName") = emitems(41)
                        '****************
                    End If
                    ' This pair has no isPan test: a name with an empty PAN, or a PAN with an
                    ' empty name, still adds rows and writes the empty string into the other
                    ' column.
                    If emitems(42) <> "" Or emitems(43) <> "" Then
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordPAN") = emitems(42)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordName") = emitems(43)

                        '****************** For Revised 
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordPAN") = emitems(42)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordName") = emitems(43)
                        '****************
                    End If
                    ' The third pair follows the same rule as the second: one non-empty field is
                    ' enough.
                    If (emitems(44) <> "" Or emitems(45) <> "") Then
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordPAN") = emitems(44)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordName") = emitems(45)

                        '****************** For Revised 
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordPAN") = emitems(44)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordName") = emitems(45)
                        '****************
                    End If
                    ' And binds tighter than Or, so the length test applies only together with
                    ' emitems(47). A non-empty emitems(46) alone also adds this
                    ' row.
                    If emitems(46) <> "" Or emitems(47) <> "" And emitems(46).Length > 8 Then
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordPAN") = emitems(46)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordName") = emitems(47)

                        '****************** For Revised 
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordPAN") = emitems(46)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordName") = emitems(47)
                        '****************
                    End If
                Else
                    ' Same first-pair rule as the TXT branch, one field later: the PAN in field 41
                    ' must pass isPan.
                    If (emitems(41) <> "" Or emitems(42) <> "") And isPan(emitems(41)) Then
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordPAN") = emitems(41)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordName") = emitems(42)

                        '****************** For Revised 
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordPAN") = emitems(41)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordName") = emitems(42)
                        '****************
                    End If
                    ' The second and third pairs again need only one non-empty field, with PAN and
                    ' name read from adjacent positions.
                    If emitems(43) <> "" Or emitems(44) <> "" Then
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordPAN") = emitems(43)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordName") = emitems(44)

                        '****************** For Revised 
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordPAN") = emitems(43)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordName") = emitems(44)
                        '****************
                    End If
                    If (emitems(45) <> "" Or emitems(46) <> "") Then
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordPAN") = emitems(45)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordName") = emitems(46)

                        '****************** For Revised 
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordPAN") = emitems(45)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordName") = emitems(46)
                        '****************
                    End If
                    ' As in the TXT branch, And binds first. Only the emitems(48) check is tied to
                    ' the length of emitems(47), so a non-empty emitems(47) alone
                    ' adds the row.
                    If emitems(47) <> "" Or emitems(48) <> "" And emitems(47).Length > 8 Then
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordPAN") = emitems(47)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPAN").Rows(rowCounter)("LandLordName") = emitems(48)

                        '****************** For Revised 
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Add()
                        rowCounter = DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Rowid") = Guid.NewGuid().ToString
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordPAN") = emitems(47)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowCounter)("LandLordName") = emitems(48)
                        '****************
                    End If
                End If

            End If

            ' Also reached when FileFinYear is before 2016, so True means the method ran without
            ' error, not that rows were added.
            getLandLordData = True

        Catch ex As Exception
            ' A record with fewer fields than its layout expects ends here with an index error.
            ' The error is logged and getLandLordData returns False, keeping any rows already
            ' added.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
#End Region

End Class

' Helpers for importing a caret-delimited FVU statement file. GetFinyearTDSFile scans the file for
' its BH record to find the financial year. IsDataAlreadyImported uses GetchlnMnth to query
' whether the statement's deposits are already stored for a non-archived organisation, and for a
' 24Q fourth quarter it also checks salary details. getLandLordData appends landlord PAN and name
' rows from one employee record to the shared DatasetFVUJson lists. Both of those methods read the
' shared FileFinYear, and getLandLordData also reads IsFVUImportFromTXT, so these must be set
' before either is called.
Imports System.IO
Imports System.Windows.Forms
Imports Newtonsoft.Json

Partial Public Class ClsDLImportFvuJson
    ''' <summary>
    ''' Reports whether the statement in eitems is already stored. Field 4 is the form code, 12
    ''' the TAN, 16 the year text and 17 the quarter. A match must belong to an organisation
    ''' with ArchiveOrg = 0. Any exception is logged and rethrown to the caller.
    ''' </summary>
    Private Function IsDataAlreadyImported(ByVal eitems() As String) As Boolean
        Try
            ' The quarter in field 17 becomes a parenthesised month list for the SQL IN clause,
            ' for example "Q3" gives "(7,8,9)". A quarter GetchlnMnth does not recognise gives an
            ' empty string, which leaves the IN clause with no list.
            Dim ChallanMonths As String = GetchlnMnth(eitems(17))
            Dim strCheckExistsQry As String = String.Empty

            ' Statements for 2013 onward are checked against headentrytaxdeposit2013 and older
            ' ones against headentrytaxdeposit; the two queries are otherwise the same. Single
            ' quotes in the form code and TAN are doubled so they stay inside their SQL string
            ' literals. The year is the first four characters of field 16 passed through Val, for
            ' example "201718" gives 2017; Substring throws if field 16 is shorter than four
            ' characters.
            If FileFinYear >= 2013 Then
                strCheckExistsQry = "SELECT headentrytaxdeposit2013.Orgid FROM (headentrytaxdeposit2013 INNER JOIN organizationmaster ON headentrytaxdeposit2013.Orgid = organizationmaster.OrgId) INNER JOIN OrgTDSDetail ON (headentrytaxdeposit2013.Orgid = OrgTDSDetail.Orgid) AND (organizationmaster.OrgId = OrgTDSDetail.Orgid) WHERE (((headentrytaxdeposit2013.FormCode)='" & Replace(eitems(4), "'", "''") & "')) AND ((OrgTDSDetail.TAN)='" & Replace(eitems(12), "'", "''") & "') AND ((organizationmaster.ArchiveOrg)=0) AND ((headentrytaxdeposit2013.FinYear)=" & Val(eitems(16).Substring(0, 4)) & ") AND ((headentrytaxdeposit2013.ChallanMonth) In " & ChallanMonths & ")"
            Else
                strCheckExistsQry = "SELECT headentrytaxdeposit.Orgid FROM (headentrytaxdeposit INNER JOIN organizationmaster ON headentrytaxdeposit.Orgid = organizationmaster.OrgId) INNER JOIN OrgTDSDetail ON (headentrytaxdeposit.Orgid = OrgTDSDetail.Orgid) AND (organizationmaster.OrgId = OrgTDSDetail.Orgid) WHERE (((headentrytaxdeposit.FormCode)='" & Replace(eitems(4), "'", "''") & "')) AND ((OrgTDSDetail.TAN)='" & Replace(eitems(12), "'", "''") & "') AND ((organizationmaster.ArchiveOrg)=0) AND ((headentrytaxdeposit.FinYear)=" & Val(eitems(16).Substring(0, 4)) & ") AND ((headentrytaxdeposit.ChallanMonth) In " & ChallanMonths & ")"
            End If
            ' Len of Nothing is 0, so both a missing result and an empty result count as no match.
            Dim Orgid As String = ClsDLDataManager.GetScalarValue(strCheckExistsQry)
            If (Len(Orgid) > 0) Then
                Return True
            End If
            ' The salary-detail check runs only for form 24Q in quarter "Q4", and the comparison
            ' is exact. A quarter written as "4" is accepted by GetchlnMnth but skips this check.
            ' This query filters on TAN, year and a positive fld1a only, with no form code or
            ' month filter.
            If eitems(4) = "24Q" And eitems(17) = "Q4" Then
                strCheckExistsQry = "SELECT EmployeesalaryDetails.Orgid FROM (EmployeesalaryDetails INNER JOIN organizationmaster ON EmployeesalaryDetails.Orgid = organizationmaster.OrgId) INNER JOIN OrgTDSDetail ON (EmployeesalaryDetails.Orgid = OrgTDSDetail.Orgid) AND (organizationmaster.OrgId = OrgTDSDetail.Orgid) WHERE ((OrgTDSDetail.TAN)='" & Replace(eitems(12), "'", "''") & "') AND ((organizationmaster.ArchiveOrg)=0) AND ((EmployeesalaryDetails.FinYear)=" & Val(eitems(16).Substring(0, 4)) & ") AND ((EmployeesalaryDetails.fld1a) > 0)"
                Orgid = ClsDLDataManager.GetScalarValue(strCheckExistsQry)
                If (Len(Orgid) > 0) Then
                    Return True
                Else
                    Return False
                End If

            Else
                Return False
            End If
        Catch ex As Exception
            ' The error is logged here and then rethrown with its original stack, so the caller
            ' decides what to do with the failure. This differs from getLandLordData, which does
            ' not rethrow.
            Call clsloggerDAL.getErrorMsg(ex)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps a quarter label, with surrounding spaces trimmed, to the month numbers that quarter's
    ''' challans are stored under, written as a SQL list. Both "Q2" and "2" give "(4,5,6)". Any
    ''' other value, including an empty one, falls through every Case and returns "".
    ''' </summary>
    Public Function GetchlnMnth(qtr As String) As String
        Dim str As String = ""
        Select Case Trim(qtr)
            Case "Q1", "1"
                str = "(1,2,3)"
            Case "Q2", "2"
                str = "(4,5,6)"
            Case "Q3", "3"
                str = "(7,8,9)"
            Case "Q4", "4"
                str = "(10,11,12)"
        End Select
        Return str
    End Function
    ''' <summary>
    ''' Reads the whole file line by line and returns the year taken from the BH record. If there
    ''' are several BH lines, the last one wins; if there are none, the result is 0. FH lines are
    ''' matched but ignored.
    ''' </summary>
    Public Function GetFinyearTDSFile(Importfilepath As String) As Integer
        Dim sReader As IO.StreamReader
        Dim FinYear As Integer
        Dim sLine As String = ""
        ' The reader is opened before the Try, so a failure to open the file throws straight to
        ' the caller and there is nothing to close.
        sReader = New IO.StreamReader(Importfilepath)
        Try
        Do Until sReader.EndOfStream
            sLine = sReader.ReadLine()

            ' Len of Nothing is 0, so the length test alone already skips blank lines. Each
            ' non-blank line must still have at least two fields, or reading eitems(1) throws; the
            ' Finally then closes the reader and the exception reaches the caller.
            If Len(sLine) > 0 And Not IsNothing(sLine) Then
                Dim eitems() As String = sLine.Split("^")
                Select Case eitems(1)
                    Case "FH"
                    Case "BH"
                        ' The string in field 16 is converted to a Double, divided by 100 and then
                        ' rounded by CInt, for example "201718" gives 2017.18 and then 2017. CInt
                        ' rounds to the nearest whole number, so this gives the first four digits
                        ' only while the last two digits are below 50.
                        FinYear = CInt(eitems(16) / 100)
                End Select
            End If
        Loop
        Finally
            ' Close runs whether or not an exception occurs during the loop.
            sReader.Close()
        End Try
        ' If no BH line is found, FinYear keeps its default value of 0.
        Return FinYear
    End Function
    ''' <summary>
    ''' Turns up to four landlord PAN and name pairs from one employee record into rows. Each
    ''' qualifying pair adds one row to EmployeeHRAWithLandLordPANList and one matching row to
    ''' EmployeeHRAWithLandLordPANRevisedList, tagged with the given Orgid, salaryid and
    ''' FileFinYear. It returns True when it finishes, including when the year is before 2016 and
    ''' nothing is added. Any exception is logged and gives False instead of being rethrown.
    ''' </summary>
    Public Function getLandLordData(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean
        Try
            ' Set to False first so the value stays False if the Catch path is taken.
            getLandLordData = False
            Dim zx As Integer = 0

            ' Landlord rows are captured only for file years 2016 onward; older years skip
            ' straight to returning True.
            If FileFinYear >= 2016 Then
                ' The text-file layout puts the first landlord PAN at field 40, while the other
                ' layout puts it one field later at 41. Every index in the two branches differs by
                ' exactly one.
                If IsFVUImportFromTXT = True Then
                    ' Only the first pair also needs isPan to accept the PAN field. Because And
                    ' evaluates both sides, isPan is called even when both fields are empty.
                    If (emitems(40) <> "" Or emitems(41) <> "") And isPan(emitems(40)) = True Then
                        'EmployeeHRAWithLandLordPANList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANList Is Nothing Then
                            ' The lists are created on first use and are never cleared here, so
                            ' rows from every call keep adding up in DatasetFVUJson.
                            DatasetFVUJson.EmployeeHRAWithLandLordPANList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPAN)
                        End If
                        ' The row is added first and then filled in through index Count - 1, which
                        ' is the row just appended, so all the following assignments affect the
                        ' new row only.
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPAN With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Salaryid = salaryid
                        ' Each row gets its own new GUID, so the paired rows in the two lists
                        ' share Orgid, Salaryid, Finyear and the landlord fields but never share a
                        ' Rowid.
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordPAN = emitems(40)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordName = emitems(41)
                        'EmployeeHRAWithLandLordPANRevisedList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList Is Nothing Then
                            ' The revised list gets an identical copy of the same landlord values,
                            ' made as a separate object.
                            DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordPAN = emitems(40)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordName = emitems(41)

                    End If

                    ' The second pair, PAN in field 42 and name in field 43, is added when either
                    ' field is non-empty, with no PAN check.
                    If (emitems(42) <> "" Or emitems(43) <> "") Then
                        'EmployeeHRAWithLandLordPANList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPAN)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPAN With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count - 1
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordPAN = emitems(42)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordName = emitems(43)

                        'EmployeeHRAWithLandLordPANRevisedList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordPAN = emitems(42)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordName = emitems(43)

                    End If
                    ' The third pair uses PAN field 44 and name field 45, again with no PAN check.
                    If (emitems(44) <> "" Or emitems(45) <> "") Then
                        'EmployeeHRAWithLandLordPANList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPAN)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPAN With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordPAN = emitems(44)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordName = emitems(45)

                        'EmployeeHRAWithLandLordPANRevisedList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordPAN = emitems(44)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordName = emitems(45)

                    End If

                    ' The fourth pair takes its PAN from field 46 and its name from field 47, and
                    ' it also needs field 46 to be longer than 8 characters. All the fields in the
                    ' condition are read whenever this branch runs, so the array must hold at
                    ' least 48 elements or the call ends in the Catch with False.
                    If (emitems(45) <> "" Or emitems(46) <> "" Or emitems(47) <> "") And (emitems(46).Length > 8) Then
                        'EmployeeHRAWithLandLordPANList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPAN)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPAN With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordPAN = emitems(46)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordName = emitems(47)

                        'EmployeeHRAWithLandLordPANRevisedList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordPAN = emitems(46)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordName = emitems(47)

                    End If
                Else

                    ' In this layout the first pair is PAN field 41 and name field 42, and the PAN
                    ' must pass isPan.
                    If (emitems(41) <> "" Or emitems(42) <> "") And isPan(emitems(41)) = True Then
                        'EmployeeHRAWithLandLordPANList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPAN)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPAN With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordPAN = emitems(41)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordName = emitems(42)
                        'EmployeeHRAWithLandLordPANRevisedList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordPAN = emitems(41)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordName = emitems(42)
                    End If

                    ' The second pair uses fields 43 and 44 and is added when either one is
                    ' non-empty.
                    If (emitems(43) <> "" Or emitems(44) <> "") Then
                        'EmployeeHRAWithLandLordPANList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPAN)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPAN With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordPAN = emitems(43)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordName = emitems(44)

                        'EmployeeHRAWithLandLordPANRevisedList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordPAN = emitems(43)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordName = emitems(44)
                    End If
                    ' The third pair uses PAN field 45 and name field 46.
                    If (emitems(45) <> "" Or emitems(46) <> "") Then
                        'EmployeeHRAWithLandLordPANList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPAN)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPAN With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordPAN = emitems(45)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordName = emitems(46)
                        'EmployeeHRAWithLandLordPANRevisedList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordPAN = emitems(45)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordName = emitems(46)

                    End If
                    ' The fourth pair uses PAN field 47 and name field 48, and needs field 47 to
                    ' be longer than 8 characters; this path needs at least 49 elements in the
                    ' array.
                    If (emitems(46) <> "" Or emitems(47) <> "" Or emitems(48) <> "") And (emitems(47).Length > 8) Then
                        'EmployeeHRAWithLandLordPANList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPAN)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPAN With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordPAN = emitems(47)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANList.Item(zx).LandLordName = emitems(48)
                        'EmployeeHRAWithLandLordPANRevisedList
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)
                        End If
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised With {.OrgId = Orgid})
                        zx = DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Rowid = Guid.NewGuid.ToString
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordPAN = emitems(47)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Item(zx).LandLordName = emitems(48)
                    End If
                End If

            End If
            ' This is reached only after every append has finished. If an exception is raised
            ' partway through, the rows already added stay in the lists while the function returns
            ' False.
            getLandLordData = True
        Catch ex As Exception
            ' The exception is logged and not rethrown, so the caller sees only the False return
            ' value.
            Call clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

End Class

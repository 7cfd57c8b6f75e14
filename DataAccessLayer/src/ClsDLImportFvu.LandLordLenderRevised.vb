' Copies optional deduction details from one split input record, emitems, into tables of the
' shared dataset DatasetFVU. Each new row is stamped with Orgid, salaryid, a fresh GUID Rowid and
' FileFinYear. The landlord and lender functions check a count field, then look at four fixed
' pairs of PAN and name positions and add one row for each pair that is not blank. The
' superannuation function adds at most one row, and only when its flag field is "Y". FileFinYear
' must be set and DatasetFVU must already hold the named tables and columns before any of these
' are called.
Imports System.Data.OleDb
Imports Telerik.WinControls.UI
Imports System.Xml.XPath


Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class ClsDLImportFvu

    ''' <summary>
    ''' Reads positions 40 to 48 of emitems. Returns True when it finishes. On any exception it
    ''' returns False, because the result was set to False first and the catch does not change it.
    ''' </summary>
    Public Function getLandLordDataRevised(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean
        Try
            getLandLordDataRevised = False
            ' Landlord rows are only built for financial year 2016 onward. For an earlier year the
            ' function adds nothing and still returns True.
            If FileFinYear >= 2016 Then
                ' The string is compared with the number 0, so it is converted to a number first.
                ' A value that cannot be converted, such as an empty string, raises an error that
                ' the catch handles. The count only acts as a gate: "1" still lets all four pairs
                ' be checked.
                If emitems(40) > 0 Then
                    Dim rowcount As Integer = 0
                    ' A pair is kept if either its PAN or its name is not empty. A name with a
                    ' blank PAN still makes a row, with LandLordPAN set to an empty string.
                    If emitems(41) <> "" Or emitems(42) <> "" Then
                        ' Rows.Add with no values appends a row holding column defaults. The new
                        ' row is always last, so Count - 1 points to it. Because the row is added
                        ' before it is filled, a failed assignment leaves a partly filled row in
                        ' the table.
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Add()
                        rowcount = DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Salaryid") = salaryid
                        ' Each row gets its own GUID, so several pairs from the same record never
                        ' share a Rowid.
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Rowid") = System.Guid.NewGuid.ToString()
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("LandLordPAN") = emitems(41)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("LandLordName") = emitems(42)
                    End If
                    ' The second pair uses positions 43 and 44 and follows the same steps as the
                    ' first.
                    If emitems(43) <> "" Or emitems(44) <> "" Then
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Add()
                        rowcount = DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Rowid") = System.Guid.NewGuid.ToString()
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("LandLordPAN") = emitems(43)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("LandLordName") = emitems(44)
                    End If
                    ' The third pair uses positions 45 and 46.
                    If emitems(45) <> "" Or emitems(46) <> "" Then
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Add()
                        rowcount = DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Rowid") = System.Guid.NewGuid.ToString()
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("LandLordPAN") = emitems(45)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("LandLordName") = emitems(46)
                    End If
                    ' The fourth pair uses positions 47 and 48. Any further landlords in the
                    ' record are not read.
                    If emitems(47) <> "" Or emitems(48) <> "" Then
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Add()
                        rowcount = DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Rowid") = System.Guid.NewGuid.ToString()
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("LandLordPAN") = emitems(47)
                        DatasetFVU.Tables("EmployeeHRAWithLandLordPANRevised").Rows(rowcount)("LandLordName") = emitems(48)
                    End If
                End If
            End If
            ' This is reached even when no pair produced a row, so True means the call finished,
            ' not that data was found.
            getLandLordDataRevised = True
        Catch ex As Exception
            ' After logging, the caller gets False. Rows already added earlier in this call stay
            ' in the table.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

    ''' <summary>
    ''' Works the same way as the landlord function. It reads the count at position 50 and PAN and
    ''' name pairs at 51 to 58, and writes to the lender table.
    ''' </summary>
    Public Function getLenderDataRevised(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean
        Try
            getLenderDataRevised = False
            ' Lender rows, like landlord rows, are only built from 2016 onward.
            If FileFinYear >= 2016 Then
                ' A count that cannot be converted to a number fails here, before any lender row
                ' is added, so the table is left unchanged.
                If emitems(50) > 0 Then
                    Dim rowcount As Integer = 0
                    ' An empty PAN with a filled name still adds a row.
                    If emitems(51) <> "" Or emitems(52) <> "" Then
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Add()
                        rowcount = DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Rowid") = System.Guid.NewGuid.ToString()
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("LenderPAN") = emitems(51)
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("LenderName") = emitems(52)
                    End If
                    ' The second lender pair uses positions 53 and 54.
                    If emitems(53) <> "" Or emitems(54) <> "" Then
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Add()
                        rowcount = DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Rowid") = System.Guid.NewGuid.ToString()
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("LenderPAN") = emitems(53)
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("LenderName") = emitems(54)
                    End If
                    ' The third lender pair uses positions 55 and 56.
                    If emitems(55) <> "" Or emitems(56) <> "" Then
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Add()
                        rowcount = DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Rowid") = System.Guid.NewGuid.ToString()
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("LenderPAN") = emitems(55)
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("LenderName") = emitems(56)
                    End If
                    ' The fourth lender pair uses positions 57 and 58.
                    If emitems(57) <> "" Or emitems(58) <> "" Then
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Add()
                        rowcount = DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Rowid") = System.Guid.NewGuid.ToString()
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("LenderPAN") = emitems(57)
                        DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows(rowcount)("LenderName") = emitems(58)
                    End If
                End If
            End If
            ' True here covers both cases: rows were added, or the year or count left nothing to
            ' add.
            getLenderDataRevised = True
        Catch ex As Exception
            ' An error partway through leaves the earlier lender rows in place, and the function
            ' returns False.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads positions 59 to 66 of emitems. It adds one row per record at most, and follows the
    ''' same True and False rule on return.
    ''' </summary>
    Public Function getSuperAnnuationDataRevised(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean
        Try
            getSuperAnnuationDataRevised = False
            ' This table starts from financial year 2013, three years before the landlord and
            ' lender tables.
            If FileFinYear >= 2013 Then
                ' The comparison is case-sensitive and exact, so "y" or "Y " adds no row.
                If emitems(59) = "Y" Then
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Add()
                    ' The new row is last in the table, so Count - 1 points to it.
                    Dim rowcount As Integer = DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Count - 1
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows(rowcount)("Orgid") = Orgid
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows(rowcount)("Salaryid") = salaryid
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows(rowcount)("Rowid") = System.Guid.NewGuid.ToString()
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows(rowcount)("Finyear") = FileFinYear
                    ' The stored flag is always "Y", because no row is added for any other value.
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows(rowcount)("WhetherContributionsPaid") = emitems(59)
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows(rowcount)("NameSuperannuationFund") = emitems(60)
                    ' Expects eight digits, day first. For example, "31032020" becomes "31/032020"
                    ' after the first Insert and then "31/03/2020", read as day, month, year
                    ' whatever the current culture. If it throws, the row keeps the values already
                    ' set and its dates and amounts stay empty.
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows(rowcount)("Datefrom") = DateTime.ParseExact(emitems(61).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                    ' If only this date fails to parse, Datefrom stays set on the row while DateTo
                    ' and every amount remain empty.
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows(rowcount)("DateTo") = DateTime.ParseExact(emitems(62).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                    ' Val reads the leading numeric part of the text and never throws on text. For
                    ' example, "1500.50" gives 1500.5, "12abc" gives 12, and an empty string gives
                    ' 0, so a bad amount is stored as a number rather than reported.
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows(rowcount)("AmtPrincipalSuper") = Val(emitems(63))
                    ' The average rate is also read with Val, so a value such as "10.5%" is stored
                    ' as 10.5.
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows(rowcount)("AvgRateTaxProceedingThreeYrs") = Val(emitems(64))
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows(rowcount)("AmtDeductionSuper") = Val(emitems(65))
                    ' Gross total income falls back to 0 if position 66 is blank.
                    DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows(rowcount)("GrossTotIncome") = Val(emitems(66))
                End If
            End If
            ' A record whose flag is not "Y" still returns True with no row added.
            getSuperAnnuationDataRevised = True
        Catch ex As Exception
            ' After logging, the function returns False. A row that was added before the error
            ' stays in the table, holding whatever fields were set before it.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function


End Class

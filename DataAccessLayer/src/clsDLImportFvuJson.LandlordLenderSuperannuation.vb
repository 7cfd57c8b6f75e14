' Converts one employee's split salary-detail record into rows on the shared DatasetFVUJson
' object: superannuation-fund details, up to four landlord PAN/name pairs and up to four lender
' PAN/name pairs. Each method reads fixed positions of the emitems array and creates its target
' list on first use. It then appends a new element and fills it with the caller's Orgid and
' salaryid, a fresh GUID Rowid and the class-level FileFinYear. FileFinYear, and for
' getSuperAnnuationData also IsFVUImportFromTXT, must be set before these methods run, because
' they decide whether anything is added and which column positions are read. Each method returns
' True when it finishes and False when any step throws, after passing the exception to
' clsloggerDAL.getErrorMsg. Rows appended before the failing step remain in the lists.
Imports System.Data.OleDb
Partial Public Class ClsDLImportFvuJson

    ''' <summary>
    ''' Adds the superannuation details of one employee record to both the plain and the Revised
    ''' superannuation lists, with identical values, when the contribution flag is "Y". It also
    ''' returns True when nothing is added, because the year is before 2013 or the flag is not "Y".
    ''' So True means that no exception occurred, not that a row was written.
    ''' </summary>
    Public Function getSuperAnnuationData(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean
        Try
            ' Set to False first so that every exception path leaves the function returning False;
            ' only reaching the end of the Try turns it True.
            getSuperAnnuationData = False
            ' Records for financial years before 2013 skip all parsing and still count as a
            ' success.
            If FileFinYear >= 2013 Then
                ' Text-file imports place the superannuation block one column earlier than other
                ' sources: here the flag is at index 58 and the last amount at 65, while the Else
                ' branch reads 59 through 66. Changing the indices in one branch without the other
                ' would shift every field by one.
                If IsFVUImportFromTXT = True Then

                    ' Only a flag equal to "Y" produces rows; any other value, including an empty
                    ' string, adds nothing.
                    If emitems(58) = "Y" Then
                        ' The list may not exist yet on the shared dataset; it is created on the
                        ' first superannuation row and reused for every later employee.
                        If DatasetFVUJson.EmployeeSuperAnnuationAdditionalList Is Nothing Then
                            DatasetFVUJson.EmployeeSuperAnnuationAdditionalList = New List(Of etdsFvuDataSet.EmployeeSuperAnnuationAdditional)
                        End If

                        ' The new element always goes at the end, so Count - 1 gives its index and
                        ' Current addresses it for all the assignments that follow.
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList.Add(New etdsFvuDataSet.EmployeeSuperAnnuationAdditional With {.OrgId = Orgid})
                        Dim Current As Integer = DatasetFVUJson.EmployeeSuperAnnuationAdditionalList.Count - 1
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).OrgId = Orgid
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).Salaryid = salaryid
                        ' Each row gets its own GUID, so the plain copy and the Revised copy of
                        ' the same record carry different Rowid values.
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).Rowid = System.Guid.NewGuid.ToString()
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).Finyear = FileFinYear
                        ' The flag itself is stored, and on this path it is always "Y".
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).WhetherContributionsPaid = emitems(58)
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).NameSuperannuationFund = emitems(59)
                        ' The eight-digit date gets slashes after its second and fourth
                        ' characters, so "01042019" becomes "01/04/2019". ParseExact then reads that
                        ' text as day, month, year in any culture. A value that is empty, too
                        ' short or not a valid date throws, which lands in the Catch below.
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).Datefrom = DateTime.ParseExact(emitems(60).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        ' DateTo uses the same slash insertion and day-month-year parse as
                        ' Datefrom. If this end date throws, the row already appended stays in the
                        ' list with only the fields above it filled.
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).DateTo = DateTime.ParseExact(emitems(61).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        ' Val reads the leading numeric part and returns 0 when the text does not
                        ' start with a number: "2500.75" gives 2500.75, "" gives 0 and "120abc"
                        ' gives 120. Unlike the date fields, these amount fields never throw.
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).AmtPrincipalSuper = Val(emitems(62))
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).AvgRateTaxProceedingThreeYrs = Val(emitems(63))
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).AmtDeductionSuper = Val(emitems(64))
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).GrossTotIncome = Val(emitems(65))


                        ' A second, separate row with the same values goes into the Revised list,
                        ' so one call with a "Y" flag grows both lists by one.
                        If DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList = New List(Of etdsFvuDataSet.EmployeeSuperAnnuationAdditionalRevised)
                        End If

                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList.Add(New etdsFvuDataSet.EmployeeSuperAnnuationAdditionalRevised With {.OrgId = Orgid})
                        ' Current is reused here and now points at the last element of the Revised
                        ' list, not at the row filled above.
                        Current = DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList.Count - 1
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).OrgId = Orgid
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).Salaryid = salaryid
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).Rowid = System.Guid.NewGuid.ToString()
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).WhetherContributionsPaid = emitems(58)
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).NameSuperannuationFund = emitems(59)
                        ' The Revised copy parses the same start and end columns again, so a bad
                        ' date fails here only if it did not already fail for the plain row.
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).Datefrom = DateTime.ParseExact(emitems(60).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).DateTo = DateTime.ParseExact(emitems(61).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).AmtPrincipalSuper = Val(emitems(62))
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).AvgRateTaxProceedingThreeYrs = Val(emitems(63))
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).AmtDeductionSuper = Val(emitems(64))
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).GrossTotIncome = Val(emitems(65))
                    End If


                Else
                    ' For non-text sources the same sequence of fields starts at index 59,
                    ' matching the layout that getSuperAnnuationDataRevised reads.
                    If emitems(59) = "Y" Then
                        If DatasetFVUJson.EmployeeSuperAnnuationAdditionalList Is Nothing Then
                            DatasetFVUJson.EmployeeSuperAnnuationAdditionalList = New List(Of etdsFvuDataSet.EmployeeSuperAnnuationAdditional)
                        End If

                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList.Add(New etdsFvuDataSet.EmployeeSuperAnnuationAdditional With {.OrgId = Orgid})
                        ' This Current is a separate variable scoped to this If block, so it does
                        ' not clash with the one declared in the text-file branch.
                        Dim Current As Integer = DatasetFVUJson.EmployeeSuperAnnuationAdditionalList.Count - 1
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).OrgId = Orgid
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).Salaryid = salaryid
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).Rowid = System.Guid.NewGuid.ToString()
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).WhetherContributionsPaid = emitems(59)
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).NameSuperannuationFund = emitems(60)
                        ' Index 61 holds the start date here, one place later than in the
                        ' text-file branch; the eight characters are turned into dd/MM/yyyy in the
                        ' same way.
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).Datefrom = DateTime.ParseExact(emitems(61).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).DateTo = DateTime.ParseExact(emitems(62).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).AmtPrincipalSuper = Val(emitems(63))
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).AvgRateTaxProceedingThreeYrs = Val(emitems(64))
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).AmtDeductionSuper = Val(emitems(65))
                        ' GrossTotIncome at index 66 is the last column this branch reads, so
                        ' emitems needs at least 67 elements when the flag is "Y". A shorter array
                        ' throws IndexOutOfRangeException, and the method returns False.
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalList(Current).GrossTotIncome = Val(emitems(66))


                        If DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList = New List(Of etdsFvuDataSet.EmployeeSuperAnnuationAdditionalRevised)
                        End If

                        ' Mirrors the row above into the Revised list, with its own GUID.
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList.Add(New etdsFvuDataSet.EmployeeSuperAnnuationAdditionalRevised With {.OrgId = Orgid})
                        Current = DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList.Count - 1
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).OrgId = Orgid
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).Salaryid = salaryid
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).Rowid = System.Guid.NewGuid.ToString()
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).WhetherContributionsPaid = emitems(59)
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).NameSuperannuationFund = emitems(60)
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).Datefrom = DateTime.ParseExact(emitems(61).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).DateTo = DateTime.ParseExact(emitems(62).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).AmtPrincipalSuper = Val(emitems(63))
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).AvgRateTaxProceedingThreeYrs = Val(emitems(64))
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).AmtDeductionSuper = Val(emitems(65))
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).GrossTotIncome = Val(emitems(66))
                    End If
                End If
            End If
            ' Reached on every path that does not throw, including the paths that add nothing.
            getSuperAnnuationData = True
        Catch ex As Exception
            ' The exception is logged and not rethrown; the caller sees only the False return.
            Call clsloggerDAL.getErrorMsg(ex)
        End Try

    End Function

    ''' <summary>
    ''' Appends up to four landlord rows to the Revised landlord list for one employee, reading four
    ''' PAN/name column pairs at indices 41 to 48. A pair gets a row when either of its two fields
    ''' is non-empty, so the list grows by zero to four rows per call.
    ''' </summary>
    Public Function getLandLordDataRevised(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean
        Try
            getLandLordDataRevised = False
            ' Landlord data is read only from financial year 2016 on; earlier years return True
            ' without touching emitems.
            If FileFinYear >= 2016 Then
                ' Index 40 acts as a gate, and only a positive number lets the pairs be read. CDbl
                ' throws on empty or non-numeric text such as "" or "abc", which sends control to
                ' the Catch and returns False. A value of "0" or a negative value simply skips the
                ' pairs.
                If CDbl(emitems(40)) > 0 Then
                    Dim Current As Integer = 0
                    ' A row is added when PAN at 41 or name at 42 is non-empty; a pair with only
                    ' one part filled is stored with the other part left empty.
                    If emitems(41) <> "" Or emitems(42) <> "" Then

                        ' Each of the four blocks repeats this check, so whichever pair is the
                        ' first non-empty one creates the list.
                        If DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)
                        End If

                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised With {.OrgId = Orgid})
                        ' Current indexes the row just appended; the same variable is reassigned
                        ' in each of the four blocks.
                        Current = DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).Rowid = System.Guid.NewGuid.ToString()
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).LandLordPAN = emitems(41)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).LandLordName = emitems(42)
                    End If
                    ' The second pair is at 43 and 44. Pairs are checked independently, so an
                    ' empty first pair does not stop later ones; if only 45 and 46 hold values,
                    ' exactly one row is added, from the third pair.
                    If emitems(43) <> "" Or emitems(44) <> "" Then

                        If DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)
                        End If

                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised With {.OrgId = Orgid})
                        Current = DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).Rowid = System.Guid.NewGuid.ToString()
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).LandLordPAN = emitems(43)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).LandLordName = emitems(44)
                    End If
                    ' The third pair is at indices 45 and 46.
                    If emitems(45) <> "" Or emitems(46) <> "" Then

                        If DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)
                        End If

                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised With {.OrgId = Orgid})
                        Current = DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).Rowid = System.Guid.NewGuid.ToString()
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).LandLordPAN = emitems(45)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).LandLordName = emitems(46)
                    End If
                    ' The fourth pair ends at index 48, so once the gate passes emitems needs at
                    ' least 49 elements, or the call ends in the Catch with False.
                    If emitems(47) <> "" Or emitems(48) <> "" Then

                        If DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised)
                        End If

                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Add(New etdsFvuDataSet.EmployeeHRAWithLandLordPANRevised With {.OrgId = Orgid})
                        Current = DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).OrgId = Orgid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).Rowid = System.Guid.NewGuid.ToString()
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).LandLordPAN = emitems(47)
                        DatasetFVUJson.EmployeeHRAWithLandLordPANRevisedList(Current).LandLordName = emitems(48)
                    End If

                End If
            End If
            ' True whenever no exception occurred, whether zero or four rows were added.
            getLandLordDataRevised = True
        Catch ex As Exception
            Call clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    ''' <summary>
    ''' Follows the same pattern as getLandLordDataRevised for lender details. Index 50 is the
    ''' positive-amount gate, and four PAN/name pairs sit at 51 to 58; each pair with a non-empty
    ''' field gives one row in the Revised lender list.
    ''' </summary>
    Public Function getLenderDataRevised(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean
        Try
            getLenderDataRevised = False
            If FileFinYear >= 2016 Then
                ' CDbl on index 50 throws for empty or non-numeric text, which ends in the Catch
                ' with False; a zero or negative value adds no lender rows.
                If CDbl(emitems(50)) > 0 Then
                    Dim Current As Integer = 0
                    ' The first pair is PAN at 51 and name at 52; either one being non-empty is
                    ' enough to add a row.
                    If emitems(51) <> "" Or emitems(52) <> "" Then

                        If DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)
                        End If

                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised With {.OrgId = Orgid})
                        Current = DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).OrgId = Orgid
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).Rowid = System.Guid.NewGuid.ToString()
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).LenderPAN = emitems(51)
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).LenderName = emitems(52)
                    End If
                    ' The second pair is at 53 and 54 and is checked whether or not the first pair
                    ' produced a row.
                    If emitems(53) <> "" Or emitems(54) <> "" Then

                        If DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)
                        End If

                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised With {.OrgId = Orgid})
                        Current = DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).OrgId = Orgid
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).Rowid = System.Guid.NewGuid.ToString()
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).LenderPAN = emitems(53)
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).LenderName = emitems(54)
                    End If
                    ' The third pair is at 55 and 56.
                    If emitems(55) <> "" Or emitems(56) <> "" Then

                        If DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)
                        End If

                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised With {.OrgId = Orgid})
                        Current = DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).OrgId = Orgid
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).Rowid = System.Guid.NewGuid.ToString()
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).LenderPAN = emitems(55)
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).LenderName = emitems(56)
                    End If
                    ' The last pair ends at index 58, so emitems needs at least 59 elements once
                    ' the gate passes.
                    If emitems(57) <> "" Or emitems(58) <> "" Then

                        If DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList Is Nothing Then
                            DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList = New List(Of etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised)
                        End If

                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Add(New etdsFvuDataSet.EmployeeHousePropertyLenderPANRevised With {.OrgId = Orgid})
                        Current = DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList.Count - 1
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).OrgId = Orgid
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).Salaryid = salaryid
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).Rowid = System.Guid.NewGuid.ToString()
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).Finyear = FileFinYear
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).LenderPAN = emitems(57)
                        DatasetFVUJson.EmployeeHousePropertyLenderPANRevisedList(Current).LenderName = emitems(58)
                    End If

                End If
            End If
            ' True whenever no exception occurred, whatever number of lender rows was added.
            getLenderDataRevised = True
        Catch ex As Exception
            ' The exception is logged and swallowed, so the caller only sees False.
            Call clsloggerDAL.getErrorMsg(ex)

        End Try
    End Function
    ''' <summary>
    ''' Revised-only counterpart of getSuperAnnuationData. It always reads the layout with the flag
    ''' at index 59 and fields through index 66, whatever IsFVUImportFromTXT holds. It appends a
    ''' single row to the Revised superannuation list and never to the plain one.
    ''' </summary>
    Public Function getSuperAnnuationDataRevised(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean
        Try
            getSuperAnnuationDataRevised = False
            ' Uses the same 2013 cut-off as getSuperAnnuationData; earlier years add nothing and
            ' return True.
            If FileFinYear >= 2013 Then
                ' Only a flag equal to "Y" adds a row; reading index 59 already requires emitems
                ' to have at least 60 elements.
                If emitems(59) = "Y" Then
                    If DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList Is Nothing Then
                        DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList = New List(Of etdsFvuDataSet.EmployeeSuperAnnuationAdditionalRevised)
                    End If

                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList.Add(New etdsFvuDataSet.EmployeeSuperAnnuationAdditionalRevised With {.OrgId = Orgid})
                    ' The new row is always last, so Count - 1 is its index.
                    Dim Current As Integer = DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList.Count - 1
                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).OrgId = Orgid
                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).Salaryid = salaryid
                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).Rowid = System.Guid.NewGuid.ToString()
                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).Finyear = FileFinYear
                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).WhetherContributionsPaid = emitems(59)
                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).NameSuperannuationFund = emitems(60)
                    ' Start and end dates at 61 and 62 go through the same eight-digit to
                    ' dd/MM/yyyy conversion, so "31032020" is read as 31 March 2020. An invalid
                    ' date throws after the row has been added, leaving it in the list.
                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).Datefrom = DateTime.ParseExact(emitems(61).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).DateTo = DateTime.ParseExact(emitems(62).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
                    ' Val turns the amount columns into numbers without throwing; blank or
                    ' non-numeric text becomes 0.
                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).AmtPrincipalSuper = Val(emitems(63))
                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).AvgRateTaxProceedingThreeYrs = Val(emitems(64))
                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).AmtDeductionSuper = Val(emitems(65))
                    DatasetFVUJson.EmployeeSuperAnnuationAdditionalRevisedList(Current).GrossTotIncome = Val(emitems(66))

                End If
            End If
            ' True whenever no exception occurred, including when no row was added.
            getSuperAnnuationDataRevised = True

        Catch ex As Exception
            ' Logged and swallowed; the method then returns the False set at its start.
            Call clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
End Class

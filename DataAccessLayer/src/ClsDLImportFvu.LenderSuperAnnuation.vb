' Copies the lender and superannuation parts of one parsed employee salary record into tables of
' the shared DatasetFVU, with one method for each part. The caller passes the record already split
' into a string array, plus the org and salary ids to stamp on every row. Both methods read the
' shared FileFinYear and IsFVUImportFromTXT, so those and DatasetFVU must be set before either is
' called. Every row is written twice: once into a base table and once into a matching "Revised"
' table, with identical values except Rowid. The TXT flag picks the column layout, and non-TXT
' records sit one slot later. Lenders are read from 50–57 or 51–58, and superannuation from 58–65
' or 59–66.
Imports System.Windows.Forms
Imports Telerik.WinControls.UI
Imports GenricClass
Partial Public Class ClsDLImportFvu








    ''' <summary>
    ''' Adds up to four lender rows, each holding a PAN and a name, for one salary record. Each row
    ''' goes into the lender table and into its Revised twin. PAN and name strings are stored
    ''' exactly as they appear in the array, with no trimming or validation, next to the caller's
    ''' ids and the file year.
    ''' </summary>
    Public Function getLenderData(ByVal emitems As String(), ByVal Orgid As String, salaryid As String) As Boolean
        ' Any exception ends in the Catch below. Examples are an array shorter than the highest
        ' slot read, or a table name that DatasetFVU does not hold. Rows added before the failure
        ' stay in the tables.
        Try
            ' Becomes True only on the normal path. Callers see it only through the Return at the
            ' end of the Try.
            Dim result As Boolean = False
            ' Lender fields are read only for files of year 2016 or later. Each pair below is
            ' then checked on its own.
            If FileFinYear >= 2016 Then
                ' Only slot 50 is tested for Nothing. A Nothing in any other slot is still handled
                ' by the comparisons below, because VB string comparison treats Nothing as equal
                ' to "".
                If emitems(50) IsNot Nothing Then
                    ' Reused by every block. Rows.Add() appends at the end, so Count - 1 is the
                    ' index of the row just added to whichever table was touched last.
                    Dim index As Integer = 0
                    ' TXT records hold the four PAN/name pairs at slots 50–57. Other records hold
                    ' them one slot later, at 51–58, which matches the one-slot shift in
                    ' getSuperAnnuationData.
                    If IsFVUImportFromTXT Then
                        ' A pair is kept if either its PAN or its name is non-empty. For example,
                        ' ("", "ABC") still adds a row, with an empty LenderPAN, while ("", "")
                        ' adds nothing. Or evaluates both sides, which costs nothing here because
                        ' both are plain comparisons.
                        If (emitems(50) <> "" Or emitems(51) <> "") Then
                            ' Rows.Add() with no values appends a row filled with column defaults.
                            ' The assignments that follow fill it one cell at a time.
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count - 1
                            ' The caller's two ids are stamped unchanged on every row written for
                            ' this record, in both tables, so the rows can be tied back to it.
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Salaryid") = salaryid
                            ' Each call to NewGuid gives a new id. The Revised copy below calls it
                            ' again, so the two rows written for one lender never share a Rowid.
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Finyear") = FileFinYear
                            ' In the TXT layout the even slot is the PAN and the odd slot after it
                            ' is the name.
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderPAN") = emitems(50)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderName") = emitems(51)

                            ' The same lender is written again into the Revised table. Only Rowid
                            ' differs, so both tables grow in step, by one row each for every kept
                            ' pair.
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderPAN") = emitems(50)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderName") = emitems(51)
                        End If
                        ' Second TXT pair is slots 52 and 53. The keep rule and the two rows
                        ' written match the first pair.
                        If (emitems(52) <> "" Or emitems(53) <> "") Then
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderPAN") = emitems(52)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderName") = emitems(53)

                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderPAN") = emitems(52)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderName") = emitems(53)
                        End If
                        ' Third TXT pair is slots 54 and 55, handled the same way.
                        If (emitems(54) <> "" Or emitems(55) <> "") Then
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderPAN") = emitems(54)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderName") = emitems(55)

                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderPAN") = emitems(54)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderName") = emitems(55)
                        End If
                        ' Fourth and last TXT pair is slots 56 and 57. The next slot, 58, is where
                        ' getSuperAnnuationData reads its flag in this layout.
                        If (emitems(56) <> "" Or emitems(57) <> "") Then
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderPAN") = emitems(56)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderName") = emitems(57)

                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderPAN") = emitems(56)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderName") = emitems(57)
                        End If
                    Else
                        ' In the non-TXT layout the first pair is slot 51 (PAN) and slot 52
                        ' (name), one slot later than the TXT branch. Rows are built exactly as
                        ' above.
                        If (emitems(51) <> "" Or emitems(52) <> "") Then
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderPAN") = emitems(51)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderName") = emitems(52)

                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderPAN") = emitems(51)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderName") = emitems(52)
                        End If
                        ' Second non-TXT pair is slots 53 and 54.
                        If (emitems(53) <> "" Or emitems(54) <> "") Then
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderPAN") = emitems(53)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderName") = emitems(54)

                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderPAN") = emitems(53)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderName") = emitems(54)
                        End If
                        ' Third non-TXT pair is slots 55 and 56.
                        If (emitems(55) <> "" Or emitems(56) <> "") Then
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderPAN") = emitems(55)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderName") = emitems(56)

                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderPAN") = emitems(55)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderName") = emitems(56)
                        End If
                        ' Fourth non-TXT pair is slots 57 and 58. Slot 59, the next one, holds the
                        ' superannuation flag for this layout.
                        If (emitems(57) <> "" Or emitems(58) <> "") Then
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderPAN") = emitems(57)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPAN").Rows.Item(index).Item("LenderName") = emitems(58)

                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Add()
                            index = DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderPAN") = emitems(57)
                            DatasetFVU.Tables("EmployeeHousePropertyLenderPANRevised").Rows.Item(index).Item("LenderName") = emitems(58)
                        End If
                    End If

                End If
            End If
            ' Also reached when the year is before 2016, when slot 50 is Nothing, or when every
            ' pair is empty. True therefore means the method raised no exception, not that any
            ' rows were added.
            result = True
            Return result
        Catch ex As Exception
            ' Only logs the error. The Function then ends without a Return, so VB yields the
            ' Boolean default, False, and the caller gets no other sign of the failure.
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Function

    ''' <summary>
    ''' Adds at most one superannuation row per salary record, into EmployeeSuperAnnuationAdditional
    ''' and its Revised twin, and only when the record's flag field is "Y". Text fields are copied
    ''' as they are, both dates go through ParseExact, and the four amounts go through Val.
    ''' </summary>
    Public Function getSuperAnnuationData(ByVal emitems As String(), ByVal Orgid As String, salaryid As String) As Boolean
        ' Cells are set one at a time, so a failure partway through leaves a partly filled row in
        ' the base table. If it happens before the Revised row is added, the Revised table gets no
        ' row at all, and the two tables fall out of step.
        Try
            Dim result As Boolean = False
            ' Superannuation fields are read for file years from 2013 on, a lower threshold than
            ' the 2016 used for lenders.
            If FileFinYear >= 2013 Then
                ' TXT records hold the flag at slot 58 and the fields at 58–65. Other records use
                ' 59–66.
                If IsFVUImportFromTXT Then
                    ' Any other value, including "" or "N", adds no rows and the method still
                    ' returns True.
                    If emitems(58) = "Y" Then
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Add()
                        ' Rows.Add() appends, so Count - 1 is the index of the row just added.
                        Dim index As Integer = DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("Salaryid") = salaryid
                        ' A new Guid for this row. The Revised copy gets its own.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("Finyear") = FileFinYear

                        ' The flag itself is stored, so this column holds whatever value passed
                        ' the "Y" test above.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("WhetherContributionsPaid") = emitems(58) 'WhetherContributionsPaid
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("NameSuperannuationFund") = emitems(59) 'NameSuperannuationFund
                        ' The file holds the date as eight digits with no separators. Inserting
                        ' "/" at 2 and then at 5 turns "31032017" into "31/03/2017", read as day,
                        ' month, year whatever the current culture. Input shorter than 5
                        ' characters makes Insert throw, so nothing after this line is written.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("Datefrom") = DateTime.ParseExact(emitems(60).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) 'Datefrom
                        ' DateTo gets the same slash insertion as Datefrom. An impossible date
                        ' such as "31022017" becomes "31/02/2017", which ParseExact rejects with a
                        ' FormatException. The row then keeps Datefrom, while DateTo and the
                        ' amounts stay at their defaults.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("DateTo") = DateTime.ParseExact(emitems(61).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)  'DateTo
                        ' Val reads the leading numeric part, always uses "." as the decimal
                        ' separator whatever the culture, and returns a Double. "1500.50" gives
                        ' 1500.5, "1,500" gives 1 and "" gives 0, so a malformed amount becomes a
                        ' smaller number or zero instead of raising an error.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("AmtPrincipalSuper") = Val(emitems(62)) 'AmtPrincipalSuper
                        ' The rate is converted the same way, so "12.5" is stored as 12.5.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("AvgRateTaxProceedingThreeYrs") = Val(emitems(63)) 'AvgRateTaxProceedingThreeYrs 
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("AmtDeductionSuper") = Val(emitems(64))     'AmtDeductionSuper
                        ' GrossTotIncome comes from slot 65, the last slot this branch reads. A
                        ' TXT array with 65 or fewer elements fails at the first missing slot.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("GrossTotIncome") = Val(emitems(65))         'GrossTotIncome

                        ' The Revised copy is started only after the base row is complete. It
                        ' therefore exists only when every conversion above succeeded.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Add()
                        index = DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("Finyear") = FileFinYear

                        ' Holds the same values as the base row. The dates and amounts are parsed
                        ' again from the array rather than copied across.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("WhetherContributionsPaid") = emitems(58) 'WhetherContributionsPaid
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("NameSuperannuationFund") = emitems(59) 'NameSuperannuationFund
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("Datefrom") = DateTime.ParseExact(emitems(60).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) 'Datefrom
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("DateTo") = DateTime.ParseExact(emitems(61).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)  'DateTo
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("AmtPrincipalSuper") = Val(emitems(62)) 'AmtPrincipalSuper
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("AvgRateTaxProceedingThreeYrs") = Val(emitems(63)) 'AvgRateTaxProceedingThreeYrs 
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("AmtDeductionSuper") = Val(emitems(64))     'AmtDeductionSuper
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("GrossTotIncome") = Val(emitems(65))         'GrossTotIncome

                    End If
                Else
                    ' In the non-TXT layout the flag is at slot 59, just after the last lender
                    ' name at 58. Every field below is one slot later than in the TXT branch.
                    If emitems(59) = "Y" Then
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Add()
                        Dim index As Integer = DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("Finyear") = FileFinYear
                        ' The flag is at 59 and the fund name at 60.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("WhetherContributionsPaid") = emitems(59) 'WhetherContributionsPaid
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("NameSuperannuationFund") = emitems(60) 'NameSuperannuationFund
                        ' The dates are at 61 and 62 here, rebuilt into dd/MM/yyyy in the same way
                        ' as in the TXT branch.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("Datefrom") = DateTime.ParseExact(emitems(61).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)  'Datefrom
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("DateTo") = DateTime.ParseExact(emitems(62).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)  'DateTo
                        ' Amounts come from slots 63 to 66 and are converted with Val. The array
                        ' needs at least 67 elements, or this branch throws at the first missing
                        ' slot.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("AmtPrincipalSuper") = Val(emitems(63))  'AmtPrincipalSuper
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("AvgRateTaxProceedingThreeYrs") = Val(emitems(64))  'AvgRateTaxProceedingThreeYrs 
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("AmtDeductionSuper") = Val(emitems(65))  'AmtDeductionSuper
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditional").Rows.Item(index).Item("GrossTotIncome") = Val(emitems(66))  'GrossTotIncome

                        ' Revised twin of the non-TXT row, identical apart from Rowid and written
                        ' only after the base row is complete.
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Add()
                        index = DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("WhetherContributionsPaid") = emitems(59) 'WhetherContributionsPaid
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("NameSuperannuationFund") = emitems(60) 'NameSuperannuationFund
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("Datefrom") = DateTime.ParseExact(emitems(61).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)  'Datefrom
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("DateTo") = DateTime.ParseExact(emitems(62).Insert(2, "/").Insert(5, "/"), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)  'DateTo
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("AmtPrincipalSuper") = Val(emitems(63))  'AmtPrincipalSuper
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("AvgRateTaxProceedingThreeYrs") = Val(emitems(64))  'AvgRateTaxProceedingThreeYrs 
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("AmtDeductionSuper") = Val(emitems(65))  'AmtDeductionSuper
                        DatasetFVU.Tables("EmployeeSuperAnnuationAdditionalRevised").Rows.Item(index).Item("GrossTotIncome") = Val(emitems(66))  'GrossTotIncome

                    End If
                End If
            End If

            ' Set on every path without an exception, including a year before 2013 and a flag
            ' other than "Y".
            result = True
            Return result
        Catch ex As Exception
            ' Only logs the error. The Function then ends without a Return, so the caller gets the
            ' Boolean default, False.
            clsloggerDAL.getErrorMsg(ex)
        End Try

    End Function

End Class

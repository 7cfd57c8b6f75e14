' Reads the exempt-allowance fields of one split salary record and turns each qualifying section
' into a pair of rows, one in EmployeeAllowances and one in EmployeeAllowancesRevised, inside the
' shared DatasetFVU. For files before 2018 no rows are added. IsFVUImportFromTXT selects one of
' two fixed field layouts, and FileFinYear gates the whole import and adds the section 10(14)
' field from 2023. Each section appends its original row and then its revised row through
' AddRowWithPrimaryKey, so both tables grow in the same section order. A running total of the
' earlier sections decides which field fills the other-exemption row, so the order of the section
' checks affects the stored amounts.
Imports System.IO
Imports DataAccessLayer.Consts
Imports DataAccessLayer.ModCommon
Imports Newtonsoft.Json
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Localization
Partial Public Class ClsDLImportFvu

    ''' <summary>
    ''' Adds one row per exempt section with a positive amount to both EmployeeAllowances and
    ''' EmployeeAllowancesRevised for this salary record. Returns True once every section has been
    ''' read, and False if any step throws. Rows added before an exception stay in both tables,
    ''' because nothing here removes them. Nothing checks for rows already present for this
    ''' salaryid, so a second call for the same record adds a second full set.
    ''' </summary>
    Public Function getExemptAllowanceData(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean

        ' Everything from the first field read to the final Return sits inside this block. An
        ' out-of-range index or a failed column write in any section stops the remaining sections
        ' from running and skips the Return True, while the pairs already appended stay where they
        ' are.
        Try

            ' The Catch block never assigns a result, so this default is what the caller receives
            ' after any exception.
            getExemptAllowanceData = False

            ' These description strings are written as row data into both ExemptSection and
            ' AllDesc. Rewording one changes what is stored for every imported row of that
            ' section.
            Dim AllDesc_10_5 As String = "Travel concession or assistance under section 10(5)"

            ' Written for rows labelled Section 10(10). Their amount comes from index 70 in the
            ' TXT layout and from index 71 in the other layout.
            Dim AllDesc_10_10 As String = "Death cum retirement gratuity under section 10(10)"

            ' Written for rows labelled Section 10(10A). The amount is read from index 71 in the
            ' TXT layout and from index 72 in the other layout.
            Dim AllDesc_10_10A As String = "Commuted value of pension under section 10(10A)"

            ' Written for rows labelled Section 10(10AA). The amount is read from index 72 in the
            ' TXT layout and from index 73 in the other layout.
            Dim AllDesc_10_10AA As String = "Cash equivalent of leave salary encashment under section 10(10AA)"

            ' Written for rows labelled Section 10(13A). The amount is read from index 73 in the
            ' TXT layout and from index 74 in the other layout.
            Dim AllDesc_10_13A As String = "House rent allowance under section 10(13A)"

            ' Shared by every row labelled Section 10, whichever alternative path adds it. The
            ' amount comes from index 74 or 75 in the TXT layout and from index 75 or 76 in the
            ' other layout, and the fallback test picks between the two.
            Dim AllDesc_10 As String = "Amount of any other exemption under section 10"

            ' Written only for rows labelled Section 10(14), which appear for files of 2023
            ' onward. Both layouts read this amount from index 79.
            Dim AllDesc_10_14 As String = "Other special allowances under section 10(14)"


            ' Sums the amounts of the sections added before the other exemption section. Each of
            ' those sections is added only when its Val is above zero, so TotAmt stays at zero
            ' exactly when none of them produced a row. The fallback in the other section depends
            ' on that.
            Dim TotAmt As Decimal = 0

            ' In the TXT layout the fields sit one index earlier than in the other layout. For
            ' example, travel is read from index 69 here and from 70 in the Else branch, and the
            ' same shift holds through the other section. The section 10(14) amount is at index 79
            ' in both.
            If IsFVUImportFromTXT = True Then
                ' all in TXT file
                If FileFinYear >= 2018 Then
                    'total orgfvu exempt allowances
                    Dim iOrgRowCount As Integer = 0
                    '''' 5 
                    If emitems(69) <> "" And Val(emitems(69)) > 0 Then
                        ' Count - 1 takes the last row as the one just added. AddRowWithPrimaryKey
                        ' has to append at the end for the assignments below to reach the new row.
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                        ' iOrgRowCount is one index variable shared by both tables. It is
                        ' recomputed right after each AddRowWithPrimaryKey call, so the writes
                        ' that follow land on the row just added to that table. A write moved past
                        ' the next recompute would land on the other table's row instead.
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                        ' Orgid and salaryid are stored exactly as passed in, with no check for
                        ' empty values. Every row made by one call, in either table, carries the
                        ' same pair.
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        ' Each row gets its own GUID, so the original and revised copies of one
                        ' allowance never share a Rowid. They match only by Orgid, Salaryid and
                        ' section.
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        ' Every row carries the file's year from FileFinYear, not a value read
                        ' from emitems.
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        ' ExemptSection and AllDesc get the same long description and Section gets
                        ' the short label. Each of the seven sections therefore maps to one fixed
                        ' pair of label and description, in both tables.
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_5
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10(5)"
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_5
                        ' The raw field text is stored, not the Val result. Converting it to the
                        ' column's type is left to the DataTable.
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(69)

                        ' The revised table gets an identical row, so it starts equal to the
                        ' original and can be edited without changing it.
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        ' The index comes from the revised table's own row count rather than being
                        ' reused from the original table, because nothing here requires the two
                        ' tables to hold the same number of rows.
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_5
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10(5)"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_5
                        ' Both copies receive the same raw text, so the pair holds identical
                        ' amounts until the revised row is edited.
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(69)

                        ' Plain assignment is enough here: this is the first section and TotAmt is
                        ' still zero.
                        TotAmt = Val(emitems(69))
                    End If
                    '' 10 
                    If emitems(70) <> "" And Val(emitems(70)) > 0 Then
                        ' As in every section test here, an empty field, a zero or a negative
                        ' value adds nothing. Example: field 70 "-500" gives Val -500, so no
                        ' 10(10) pair is added and TotAmt keeps its value.
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                        ' Count - 1 is read after the add, not before. An index kept from the
                        ' previous section's block would point at that block's row and overwrite
                        ' it.
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        ' Every Finyear written here comes from FileFinYear inside the FileFinYear
                        ' >= 2018 test, so each stored year is 2018 or later.
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_10
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10(10)"
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_10
                        ' The stored text and the value added to TotAmt come from the same field
                        ' but can differ. Example: field 70 "1,000" passes the test because Val
                        ' stops at the comma and gives 1, TotAmt grows by 1, and AllAmt receives
                        ' the text "1,000".
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(70)

                        ' The revised copy is added only after the original row is complete. If an
                        ' exception stops the call between the two adds, the original table keeps
                        ' a row that has no revised partner.
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_10
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10(10)"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_10
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(70)

                        ' Only amounts that produced rows are accumulated. Example: field 69
                        ' "1000" and field 70 "5000" leave TotAmt at 6000 here, which later blocks
                        ' the other section's fallback to index 75.
                        TotAmt = TotAmt + Val(emitems(70))
                    End If
                    ''''10A
                    If emitems(71) <> "" And Val(emitems(71)) > 0 Then
                        ' Text such as "12abc" passes this test because Val reads it as 12, but
                        ' the raw text "12abc" is what gets written to AllAmt below.
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_10A
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10(10A)"
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_10A
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(71)

                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_10A
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10(10A)"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_10A
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(71)

                        ' TotAmt is a Decimal and Val returns a Double. The sum is converted back
                        ' to Decimal on each assignment, so small fractional amounts are carried
                        ' through as Val parsed them.
                        TotAmt = TotAmt + Val(emitems(71))
                    End If
                    ''''10AA
                    If emitems(72) <> "" And Val(emitems(72)) > 0 Then
                        ' Example: with fields 69 to 73 all "0" or empty, none of the five blocks
                        ' adds a row and TotAmt stays 0, so the other-exemption test may take its
                        ' amount from index 75.
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_10AA
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10(10AA)"
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_10AA
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(72)

                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_10AA
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10(10AA)"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_10AA
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(72)

                        TotAmt = TotAmt + Val(emitems(72))
                    End If
                    ''''''13A Rent
                    If emitems(73) <> "" And Val(emitems(73)) > 0 Then
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_13A
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10(13A)"
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_13A
                        ' The house rent amount follows the same pattern as the other sections:
                        ' the raw text goes to AllAmt and only its Val reaches TotAmt.
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(73)

                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_13A
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10(13A)"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_13A
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(73)

                        ' Because only positive values are ever added, TotAmt cannot be negative
                        ' here. The later TotAmt <= 0 test therefore holds exactly when none of
                        ' the five earlier sections produced a row.
                        TotAmt = TotAmt + Val(emitems(73))
                    End If
                    ''''''''''''' OTHER
                    If Val(emitems(75)) > 0 Then
                        ' Once field 75 is positive, a non-empty field 74 is enough to add the
                        ' row, even when it is "0" or not a number. An empty field 74 adds no
                        ' other-exemption row at all, whatever field 75 holds.
                        If emitems(74) <> "" Then
                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            ' The labels written here match those of the path that uses field 74
                            ' alone. Rows from either path look the same apart from where the
                            ' amount came from.
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10"
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10
                            ' Falls back to the amount at index 75 only when no earlier section
                            ' was added and the index 74 value is zero. Example: with TotAmt 0,
                            ' field 74 "0" and field 75 "2500", the stored amount is 2500. With
                            ' field 74 "1200", it stores 1200. With TotAmt 3000 and field 74 "0",
                            ' it stores "0".
                            If TotAmt <= 0 And Val(emitems(74)) = 0 And Val(emitems(75)) > 0 Then
                                ' In this case no earlier section added a row in this call and
                                ' field 74 reads as zero, so field 75 supplies the amount for both
                                ' copies.
                                DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(75)
                            Else
                                ' Field 74 is kept whenever TotAmt is positive or Val of field 74
                                ' is nonzero, and this includes a negative entry. Example: field
                                ' 74 "-100" with field 75 "900" stores "-100".
                                DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(74)
                            End If

                            ' The revised copy is built after the original's amount has been
                            ' chosen. It repeats the choice instead of reading the original row
                            ' back.
                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10"
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10
                            ' TotAmt and both fields have not changed since the matching test
                            ' above, so this repeat picks the same field and the two copies agree.
                            If TotAmt <= 0 And Val(emitems(74)) = 0 And Val(emitems(75)) > 0 Then
                                DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(75)
                            Else
                                DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(74)
                            End If


                        End If
                    Else
                        ' Without a positive amount at index 75, the other row needs a positive
                        ' amount at index 74 of its own.
                        If emitems(74) <> "" And Val(emitems(74)) > 0 Then
                            ' TotAmt plays no part here, and the row is added from field 74 alone.
                            ' Example: field 74 "600" and field 75 "0" store 600 in both tables,
                            ' even when earlier sections made TotAmt positive.
                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10"
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(74)
                            ' The revised copy needs no separate amount choice on this path, since
                            ' both rows receive field 74 as it stands.
                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10"
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(74)
                        End If
                    End If
                    If IsFVUImportFromTXT = False Then
                    If Val(emitems(76)) > 0 Then 'aestimate
                        If emitems(75) <> "" Then 'other
                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10"
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10
                            If TotAmt <= 0 And Val(emitems(75)) = 0 And Val(emitems(76)) > 0 Then
                                DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(76)
                            Else
                                DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(75)
                            End If
                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10"
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10
                            If TotAmt <= 0 And Val(emitems(75)) = 0 And Val(emitems(76)) > 0 Then
                                DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(76)
                            Else
                                DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(75)
                            End If
                        End If
                    Else
                        If emitems(75) <> "" And Val(emitems(75)) > 0 Then
                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10"
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(75)

                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10"
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(75)
                        End If
                    End If
                    End If

                    ' The section 10(14) amount is read only for 2023 onward. It is added to
                    ' TotAmt after the other section has made its choice, so it never affects that
                    ' fallback.
                    If FileFinYear >= 2023 Then
                        ' Example: for a 2023 file, field 79 "2400" adds a 10(14) pair with AllAmt
                        ' "2400", and "0" or "" adds nothing. For a 2022 file, field 79 is not
                        ' read at all, so whether it exists does not matter.
                        If emitems(79) <> "" And Val(emitems(79)) > 0 Then 'other allowances
                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_14
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10(14)"
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_14
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(79)

                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_14
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10(14)"
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_14
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(79)

                            TotAmt = TotAmt + Val(emitems(79))
                        End If
                    End If
                End If
            Else
                ' Same year rule as the TXT branch. Before 2018 nothing is added, yet True is
                ' returned.
                If FileFinYear >= 2018 Then
                    'total orgfvu exempt allowances
                    Dim iOrgRowCount As Integer = 0
                    '''' 5 
                    If emitems(70) <> "" And Val(emitems(70)) > 0 Then
                        ' In this layout travel is read from index 70. A TXT-layout record handled
                        ' by this branch would have each amount stored under the section next to
                        ' its own. For example, its gratuity at index 70 would become a travel
                        ' row.
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        ' Finyear and the labels are set the same way as in the TXT layout. Only
                        ' the field indices differ between the two branches.
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_5
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10(5)"
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_5
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(70)

                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_5
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10(5)"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_5
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(70)

                        ' First section of this branch, so plain assignment starts the total from
                        ' zero.
                        TotAmt = Val(emitems(70))
                    End If
                    '' 10 
                    If emitems(71) <> "" And Val(emitems(71)) > 0 Then
                        ' Each section below adds its pair independently of the others, so any
                        ' subset of the five sections can produce rows, and TotAmt sums just that
                        ' subset.
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_10
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10(10)"
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_10
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(71)

                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_10
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10(10)"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_10
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(71)

                        ' Example: travel "1000" at index 70 and gratuity "0" at index 71 leave
                        ' TotAmt at 1000, because the zero gratuity never reaches this addition.
                        TotAmt = TotAmt + Val(emitems(71))
                    End If
                    ''''10A
                    If emitems(72) <> "" And Val(emitems(72)) > 0 Then
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_10A
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10(10A)"
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_10A
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(72)

                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_10A
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10(10A)"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_10A
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(72)

                        TotAmt = TotAmt + Val(emitems(72))
                    End If
                    ''''10AA
                    If emitems(73) <> "" And Val(emitems(73)) > 0 Then
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_10AA
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10(10AA)"
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_10AA
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(73)

                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_10AA
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10(10AA)"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_10AA
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(73)

                        TotAmt = TotAmt + Val(emitems(73))
                    End If
                    ''''''13A Rent
                    If emitems(74) <> "" And Val(emitems(74)) > 0 Then
                        ' In this layout index 74 holds house rent, while the TXT layout reads the
                        ' other-exemption amount from the same index. The meaning of index 74
                        ' depends on IsFVUImportFromTXT.
                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_13A
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10(13A)"
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_13A
                        DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(74)

                        AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                        iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_13A
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10(13A)"
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_13A
                        DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(74)

                        ' Last amount counted before the other section reads TotAmt.
                        TotAmt = TotAmt + Val(emitems(74))
                    End If
                    ''''' Other
                    If Val(emitems(76)) > 0 Then 'aestimate
                        ' When field 76 is positive, a non-empty field 75 is enough to add the
                        ' row, even with the text "0". With field 75 empty, no other-exemption row
                        ' is added, whatever field 76 holds.
                        If emitems(75) <> "" Then 'other
                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            ' The labels are set before the amount is chosen, so the row carries
                            ' Section 10 even when the chosen field holds "0".
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10"
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10
                            ' Falls back to the amount at index 76 only when none of the five
                            ' earlier sections was added and the index 75 value is zero. Example:
                            ' with TotAmt 0, field 75 "0" and field 76 "800", the stored amount is
                            ' 800. With field 75 "450", it stores 450. If travel 1000 was already
                            ' added and field 75 is "0", it stores "0".
                            If TotAmt <= 0 And Val(emitems(75)) = 0 And Val(emitems(76)) > 0 Then
                                ' Field 76 supplies the amount only when no earlier section in
                                ' this call added a row and field 75 reads as zero.
                                DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(76)
                            Else
                                ' Field 75 is kept whenever TotAmt is positive or Val of field 75
                                ' is nonzero, and this includes a negative entry. Example: TotAmt
                                ' 1000 with field 75 "0" stores "0".
                                DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(75)
                            End If
                            ' The revised copy repeats the same three-part test instead of copying
                            ' the original's AllAmt. A change to any condition has to be made in
                            ' both places, or the two copies can end up with different amounts.
                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10"
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10
                            If TotAmt <= 0 And Val(emitems(75)) = 0 And Val(emitems(76)) > 0 Then
                                DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(76)
                            Else
                                DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(75)
                            End If
                        End If
                    Else
                        ' Without a positive amount at index 76, the other row needs a positive
                        ' amount at index 75 of its own.
                        If emitems(75) <> "" And Val(emitems(75)) > 0 Then
                            ' TotAmt is not consulted here. Example: field 75 "450" with field 76
                            ' "0" stores 450 in both tables, whatever the earlier sections added,
                            ' while field 75 "0" adds nothing.
                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10"
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(75)

                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10"
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(75)
                        End If
                    End If

                    ' As in the TXT branch, 10(14) comes after the other section, so its amount
                    ' never changes that section's fallback.
                    If FileFinYear >= 2023 Then
                        ' For files of 2018 to 2022 this block is skipped, so those records need
                        ' not contain field 79. For 2023 onward, field 79 is read even when every
                        ' earlier section failed its test.
                        If emitems(79) <> "" And Val(emitems(79)) > 0 Then 'other allowances
                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowances"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowances").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_14
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("Section") = "Section 10(14)"
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_14
                            DatasetFVU.Tables("EmployeeAllowances").Rows(iOrgRowCount).Item("AllAmt") = emitems(79)

                            AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeAllowancesRevised"), "Rowid")
                            iOrgRowCount = DatasetFVU.Tables("EmployeeAllowancesRevised").Rows.Count - 1
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Orgid") = Orgid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Salaryid") = salaryid
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Rowid") = Guid.NewGuid.ToString
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Finyear") = FileFinYear
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("ExemptSection") = AllDesc_10_14
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("Section") = "Section 10(14)"
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllDesc") = AllDesc_10_14
                            DatasetFVU.Tables("EmployeeAllowancesRevised").Rows(iOrgRowCount).Item("AllAmt") = emitems(79)

                            TotAmt = TotAmt + Val(emitems(79))
                        End If
                    End If
                End If

            End If

            ' Reached only when every field access and row write above succeeded.
            Return True
        Catch ex As Exception
            ' An emitems array shorter than 77 elements, or shorter than 80 for 2023 onward,
            ' throws IndexOutOfRangeException and lands here. The error is logged, the function
            ' returns the False set at the start, and rows already added are kept.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
End Class

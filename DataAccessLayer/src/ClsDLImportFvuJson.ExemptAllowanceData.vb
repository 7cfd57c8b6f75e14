' Turns the exemption fields of one split salary record into allowance rows in the shared
' DatasetFVUJson object. Each amount is written twice, once to EmployeeAllowancesList and once to
' EmployeeAllowancesRevisedList. The class-level IsFVUImportFromTXT and FileFinYear must be set
' before the call: the first picks which field positions are read, and the second skips all work
' for years before 2018. Five fixed exemption sections are read first and their positive amounts
' are summed, and that sum then decides which of two fields supplies the amount of the final
' Section 10 other-exemption row. The Boolean result reports only whether an exception was raised.
Imports Newtonsoft.Json

Partial Public Class ClsDLImportFvuJson

#Region "Get Exempt Allowance Data"
    ''' <summary>
    ''' emitems is the split record, indexed from zero. The text path reads positions 69 to 75 and
    ''' the other path reads 70 to 76, so a shorter array throws IndexOutOfRangeException and the
    ''' method returns False. Orgid and salaryid are copied onto every row written here. The lists
    ''' are created on demand and only ever appended to, so calling this twice for the same record
    ''' adds a second set of identical rows with new Rowid values.
    ''' </summary>
    Public Function getExemptAllowanceData(ByVal emitems As String(), ByVal Orgid As String, ByVal salaryid As String) As Boolean
        Try

            ' Starts as False so that an exception, which skips the final assignment, leaves the
            ' caller with False.
            getExemptAllowanceData = False

            ' Each description goes into both ExemptSection and AllDesc of its rows.
            ' totalexemption sums the five fixed-section amounts and is read only when choosing
            ' the amount of the Section 10 other-exemption row.
            Dim tectopopulate As String = "Travel concession Or assistance under section 10(5)",
          alectopopulate As String = "Death cum retirement gratuity under section 10(10)",
          blectopopulate As String = "Commuted value of pension under section 10(10A)",
          clectopopulate As String = "Cash equivalent of leave salary encashment under section 10(10AA)",
          dlectopopulate As String = "House rent allowance under section 10(13A)",
          electopopulate As String = "Amount of any other exemption under section 10",
          totalexemption As Decimal = 0

            ' The two branches differ only in field positions. The text path reads one position
            ' earlier than the other path, so travel concession is emitems(69) here and
            ' emitems(70) in the Else branch.
            If IsFVUImportFromTXT = True Then
                ' For years before 2018 no row is written, and the method still returns True.
                If FileFinYear >= 2018 Then

#Region "Write Exemption"
                    ' i holds the index of the row just appended, in whichever list is being
                    ' filled at that moment.
                    Dim i As Integer = 0
                    ' Val returns 0 for an empty or non-numeric string, so "", "abc", "0" and "-5"
                    ' are all skipped, while "1500.50" passes. Val reads only the leading number,
                    ' so "1,500" is tested as 1. The And does not short-circuit, so Val is still
                    ' called on an empty string, where it gives 0.
                    If emitems(69) <> "" And Val(emitems(69)) > 0 Then
                        ' The list may be Nothing for the first record of an import, so it is
                        ' created here if needed. An existing list is kept and appended to.
                        If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                        End If
                        'Insert rows
                        With DatasetFVUJson
                            ' Add appends at the end of the list, which is why the next step takes
                            ' Count - 1 as the new row's index.
                            .EmployeeAllowancesList.Add(
                                New etdsFvuDataSet.EmployeeAllowances With {
                                  .Rowid = Guid.NewGuid.ToString()
                                  }
                                 )

                            ' Populate rows  section10(5) TA
                            i = .EmployeeAllowancesList.Count - 1
                            ' The new row is filled through its index in the list, not through the
                            ' initializer that created it.
                            .EmployeeAllowancesList(i).Orgid = Orgid
                            .EmployeeAllowancesList(i).Salaryid = salaryid
                            ' This replaces the Rowid set in the initializer with a second fresh
                            ' GUID, so the stored Rowid is this one.
                            .EmployeeAllowancesList(i).Rowid = Guid.NewGuid.ToString
                            ' FinYear comes from the class-level FileFinYear, not from the record,
                            ' so every row from one import carries the same year.
                            .EmployeeAllowancesList(i).FinYear = FileFinYear
                            ' ExemptSection and AllDesc get the same long description, and Section
                            ' gets the short label. The three values change together from block to
                            ' block and must stay matched.
                            .EmployeeAllowancesList(i).ExemptSection = tectopopulate
                            .EmployeeAllowancesList(i).Section = "Section 10(5)"
                            .EmployeeAllowancesList(i).AllDesc = tectopopulate
                            ' AllAmt receives the field itself, not the Val result that was tested
                            ' above.
                            .EmployeeAllowancesList(i).AllAmt = emitems(69)

                            'Insert in revised table
                            If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                ' The revised list is checked on its own because it can be Nothing
                                ' even when the main list already exists.
                                DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                            End If
                            'Insert rows
                            .EmployeeAllowancesRevisedList.Add(
                            New etdsFvuDataSet.EmployeeAllowancesRevised With {
                                .Rowid = Guid.NewGuid.ToString()
                                            }
                                           )
                            ' The revised list has its own count, which need not equal the main
                            ' list's count, so the index is taken again rather than reused.
                            i = .EmployeeAllowancesRevisedList.Count - 1
                            .EmployeeAllowancesRevisedList(i).Orgid = Orgid
                            .EmployeeAllowancesRevisedList(i).Salaryid = salaryid
                            ' The revised row gets its own fresh GUID. Its Rowid therefore differs
                            ' from its twin in EmployeeAllowancesList, although both carry the
                            ' same Orgid, Salaryid, FinYear and Section.
                            .EmployeeAllowancesRevisedList(i).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesRevisedList(i).FinYear = FileFinYear
                            .EmployeeAllowancesRevisedList(i).ExemptSection = tectopopulate
                            .EmployeeAllowancesRevisedList(i).Section = "Section 10(5)"
                            .EmployeeAllowancesRevisedList(i).AllDesc = tectopopulate
                            ' Both lists get the same amount, so each positive fixed-section field
                            ' yields exactly one row in each list.
                            .EmployeeAllowancesRevisedList(i).AllAmt = emitems(69)

                            ' A plain assignment is enough here because this is the first amount
                            ' read and the total is still 0. Example: travel "2000" makes the
                            ' total 2000.
                            totalexemption = Val(emitems(69))
                        End With
                    End If

                    ' Gratuity under section 10(10) is at position 70 on the text path. The same
                    ' test applies: the field must be non-empty and read as a positive number.
                    If emitems(70) <> "" And Val(emitems(70)) > 0 Then

                        ' The first block may already have created the list. This check covers
                        ' records where the travel field was skipped.
                        If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                        End If
                        'Insert rows
                        With DatasetFVUJson
                            .EmployeeAllowancesList.Add(
                        New etdsFvuDataSet.EmployeeAllowances With {
                                     .Rowid = Guid.NewGuid.ToString()
                                                }
                                               )
                            ' Populate rows  section10(10) GratuityForces
                            i = .EmployeeAllowancesList.Count - 1
                            .EmployeeAllowancesList(i).Orgid = Orgid
                            .EmployeeAllowancesList(i).Salaryid = salaryid
                            .EmployeeAllowancesList(i).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesList(i).FinYear = FileFinYear
                            ' alectopopulate is the gratuity description, paired with the "Section
                            ' 10(10)" label below.
                            .EmployeeAllowancesList(i).ExemptSection = alectopopulate
                            .EmployeeAllowancesList(i).Section = "Section 10(10)"
                            .EmployeeAllowancesList(i).AllDesc = alectopopulate
                            .EmployeeAllowancesList(i).AllAmt = emitems(70)

                            'Insert in revised table
                            If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                            End If
                            'Insert rows
                            .EmployeeAllowancesRevisedList.Add(
                        New etdsFvuDataSet.EmployeeAllowancesRevised With {
                                     .Rowid = Guid.NewGuid.ToString()}
                                               )
                            i = .EmployeeAllowancesRevisedList.Count - 1
                            .EmployeeAllowancesRevisedList(i).Orgid = Orgid
                            .EmployeeAllowancesRevisedList(i).Salaryid = salaryid
                            ' As in the first block, the revised row's Rowid is a new GUID,
                            ' independent of the main row.
                            .EmployeeAllowancesRevisedList(i).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesRevisedList(i).FinYear = FileFinYear
                            .EmployeeAllowancesRevisedList(i).ExemptSection = alectopopulate
                            .EmployeeAllowancesRevisedList(i).Section = "Section 10(10)"
                            .EmployeeAllowancesRevisedList(i).AllDesc = alectopopulate
                            .EmployeeAllowancesRevisedList(i).AllAmt = emitems(70)
                            ' The running total grows with each fixed section. Example: 2000
                            ' travel plus 5000 gratuity gives 7000.
                            totalexemption = totalexemption + Val(emitems(70))
                        End With
                    End If

                    ' Commuted pension under section 10(10A) is at position 71 and follows the
                    ' same two-row pattern.
                    If emitems(71) <> "" And Val(emitems(71)) > 0 Then

                        If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                        End If
                        'Insert rows
                        With DatasetFVUJson
                            .EmployeeAllowancesList.Add(
                            New etdsFvuDataSet.EmployeeAllowances With
                                          {.Rowid = Guid.NewGuid.ToString()}
                                          )
                            ' Populate rows  section10(10A)- Commuted value of pension under section 10(10A).
                            i = .EmployeeAllowancesList.Count - 1
                            .EmployeeAllowancesList(i).Orgid = Orgid
                            .EmployeeAllowancesList(i).Salaryid = salaryid
                            .EmployeeAllowancesList(i).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesList(i).FinYear = FileFinYear
                            ' blectopopulate belongs with the "Section 10(10A)" label, and the two
                            ' must change together.
                            .EmployeeAllowancesList(i).ExemptSection = blectopopulate
                            .EmployeeAllowancesList(i).Section = "Section 10(10A)"
                            .EmployeeAllowancesList(i).AllDesc = blectopopulate
                            .EmployeeAllowancesList(i).AllAmt = emitems(71)

                            'Insert in revised table
                            If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                            End If
                            'Insert rows
                            .EmployeeAllowancesRevisedList.Add(
                            New etdsFvuDataSet.EmployeeAllowancesRevised With
                                          {.Rowid = Guid.NewGuid.ToString()}
                                          )
                            i = .EmployeeAllowancesRevisedList.Count - 1
                            .EmployeeAllowancesRevisedList(i).Orgid = Orgid
                            .EmployeeAllowancesRevisedList(i).Salaryid = salaryid
                            .EmployeeAllowancesRevisedList(i).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesRevisedList(i).FinYear = FileFinYear
                            .EmployeeAllowancesRevisedList(i).ExemptSection = blectopopulate
                            .EmployeeAllowancesRevisedList(i).Section = "Section 10(10A)"
                            .EmployeeAllowancesRevisedList(i).AllDesc = blectopopulate
                            .EmployeeAllowancesRevisedList(i).AllAmt = emitems(71)
                            ' Continuing the example, 7000 plus pension "3000" gives 10000.
                            totalexemption = totalexemption + Val(emitems(71))
                        End With
                    End If
                    ' Leave encashment under section 10(10AA) is at position 72.
                    If emitems(72) <> "" And Val(emitems(72)) > 0 Then

                        If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                        End If
                        'Insert rows
                        With DatasetFVUJson
                            .EmployeeAllowancesList.Add(
                        New etdsFvuDataSet.EmployeeAllowances With {
                                     .Rowid = Guid.NewGuid.ToString()}
                                               )
                            ' Populate rows section10(10AA) -Leave Encashment
                            i = .EmployeeAllowancesList.Count - 1
                            .EmployeeAllowancesList(i).Orgid = Orgid
                            .EmployeeAllowancesList(i).Salaryid = salaryid
                            .EmployeeAllowancesList(i).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesList(i).FinYear = FileFinYear
                            ' clectopopulate belongs with the "Section 10(10AA)" label.
                            .EmployeeAllowancesList(i).ExemptSection = clectopopulate
                            .EmployeeAllowancesList(i).Section = "Section 10(10AA)"
                            .EmployeeAllowancesList(i).AllDesc = clectopopulate
                            .EmployeeAllowancesList(i).AllAmt = emitems(72)

                            'Insert in revised table
                            If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                            End If
                            'Insert rows
                            .EmployeeAllowancesRevisedList.Add(
                       New etdsFvuDataSet.EmployeeAllowancesRevised With {
                                    .Rowid = Guid.NewGuid.ToString()}
                                         )
                            i = .EmployeeAllowancesRevisedList.Count - 1
                            .EmployeeAllowancesRevisedList(i).Orgid = Orgid
                            .EmployeeAllowancesRevisedList(i).Salaryid = salaryid
                            .EmployeeAllowancesRevisedList(i).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesRevisedList(i).FinYear = FileFinYear
                            .EmployeeAllowancesRevisedList(i).ExemptSection = clectopopulate
                            .EmployeeAllowancesRevisedList(i).Section = "Section 10(10AA)"
                            .EmployeeAllowancesRevisedList(i).AllDesc = clectopopulate
                            .EmployeeAllowancesRevisedList(i).AllAmt = emitems(72)
                            ' The total now includes leave encashment. Example: 10000 plus "1000"
                            ' gives 11000.
                            totalexemption = totalexemption + Val(emitems(72))
                        End With
                    End If

                    ' House rent allowance at position 73 is the last amount that counts toward
                    ' totalexemption on this path.
                    If emitems(73) <> "" And Val(emitems(73)) > 0 Then

                        If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                        End If
                        'Insert rows
                        With DatasetFVUJson
                            .EmployeeAllowancesList.Add(
                        New etdsFvuDataSet.EmployeeAllowances With {
                                    .Rowid = Guid.NewGuid.ToString()}
                                              )
                            ' Populate rows  section10(13A)- Dlect
                            i = .EmployeeAllowancesList.Count - 1
                            .EmployeeAllowancesList(i).Orgid = Orgid
                            .EmployeeAllowancesList(i).Salaryid = salaryid
                            .EmployeeAllowancesList(i).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesList(i).FinYear = FileFinYear
                            ' dlectopopulate belongs with the "Section 10(13A)" label.
                            .EmployeeAllowancesList(i).ExemptSection = dlectopopulate
                            .EmployeeAllowancesList(i).Section = "Section 10(13A)"
                            .EmployeeAllowancesList(i).AllDesc = dlectopopulate
                            .EmployeeAllowancesList(i).AllAmt = emitems(73)

                            'Insert in revised table
                            If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                            End If
                            'Insert rows
                            .EmployeeAllowancesRevisedList.Add(
                         New etdsFvuDataSet.EmployeeAllowancesRevised With {
                                    .Rowid = Guid.NewGuid.ToString()}
                                           )
                            i = .EmployeeAllowancesRevisedList.Count - 1
                            .EmployeeAllowancesRevisedList(i).Orgid = Orgid
                            .EmployeeAllowancesRevisedList(i).Salaryid = salaryid
                            .EmployeeAllowancesRevisedList(i).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesRevisedList(i).FinYear = FileFinYear
                            .EmployeeAllowancesRevisedList(i).ExemptSection = dlectopopulate
                            .EmployeeAllowancesRevisedList(i).Section = "Section 10(13A)"
                            .EmployeeAllowancesRevisedList(i).AllDesc = dlectopopulate
                            .EmployeeAllowancesRevisedList(i).AllAmt = emitems(73)
                            ' After this line totalexemption is final for the text path. It is 0
                            ' only when none of positions 69 to 73 read as positive.
                            totalexemption = totalexemption + Val(emitems(73))
                        End With

                    End If

                    ' The other-exemption row uses two fields. Position 74 is the row's own
                    ' amount, and position 75 serves only as a fallback. When 75 is positive, the
                    ' row is written only if 74 is non-empty. When 75 is zero or non-numeric, the
                    ' ElseIf branch writes the row only if 74 is positive.
                    If Val(emitems(75)) > 0 Then
                        ' If 75 is positive but 74 is empty, no other-exemption row is written at
                        ' all, even though 75 has a value.
                        If emitems(74) <> "" Then

                            If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                            End If
                            'Insert rows
                            With DatasetFVUJson
                                .EmployeeAllowancesList.Add(
                       New etdsFvuDataSet.EmployeeAllowances With {
                                    .Rowid = Guid.NewGuid.ToString()}
                                              )
                                ' Populate rows  section10- Elec
                                i = .EmployeeAllowancesList.Count - 1
                                .EmployeeAllowancesList(i).Orgid = Orgid
                                .EmployeeAllowancesList(i).Salaryid = salaryid
                                .EmployeeAllowancesList(i).Rowid = Guid.NewGuid.ToString
                                .EmployeeAllowancesList(i).FinYear = FileFinYear
                                .EmployeeAllowancesList(i).ExemptSection = electopopulate
                                .EmployeeAllowancesList(i).Section = "Section 10"
                                .EmployeeAllowancesList(i).AllDesc = electopopulate
                                ' Position 75 is used only when no fixed section had an amount and
                                ' 74 reads as zero. Example: total 0, 74 = "0" and 75 = "4000"
                                ' gives AllAmt "4000". A total of 2000 with the same fields gives
                                ' "0". If 74 = "1200", the result is "1200" whatever 75 holds.
                                If totalexemption <= 0 And Val(emitems(74)) = 0 And Val(emitems(75)) > 0 Then
                                    .EmployeeAllowancesList(i).AllAmt = emitems(75)
                                Else
                                    .EmployeeAllowancesList(i).AllAmt = emitems(74)
                                End If

                                'Insert in revised table
                                If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                    DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                                End If
                                'Insert rows
                                .EmployeeAllowancesRevisedList.Add(
                        New etdsFvuDataSet.EmployeeAllowancesRevised With {
                                    .Rowid = Guid.NewGuid.ToString()}
                                              )
                                i = .EmployeeAllowancesRevisedList.Count - 1
                                .EmployeeAllowancesRevisedList(i).Orgid = Orgid
                                .EmployeeAllowancesRevisedList(i).Salaryid = salaryid
                                .EmployeeAllowancesRevisedList(i).Rowid = Guid.NewGuid.ToString
                                .EmployeeAllowancesRevisedList(i).FinYear = FileFinYear
                                .EmployeeAllowancesRevisedList(i).ExemptSection = electopopulate
                                .EmployeeAllowancesRevisedList(i).Section = "Section 10"
                                .EmployeeAllowancesRevisedList(i).AllDesc = electopopulate
                                ' The revised row repeats the same test so that both lists hold
                                ' the same amount. If one copy of the condition changes, the other
                                ' must change with it.
                                If totalexemption <= 0 And Val(emitems(74)) = 0 And Val(emitems(75)) > 0 Then
                                    .EmployeeAllowancesRevisedList(i).AllAmt = emitems(75)
                                Else
                                    .EmployeeAllowancesRevisedList(i).AllAmt = emitems(74)
                                End If

                            End With
                        End If

                    ElseIf emitems(74) <> "" And Val(emitems(74)) > 0 Then

                        ' This branch is reached only when 75 is not positive. The row is written
                        ' from 74 alone, with no fallback and no dependence on totalexemption.
                        If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                        End If
                        'Insert rows
                        With DatasetFVUJson
                            .EmployeeAllowancesList.Add(
                        New etdsFvuDataSet.EmployeeAllowances With {
                                    .Rowid = Guid.NewGuid.ToString()}
                                              )
                            ' Populated Rows  section10- Elec
                            i = .EmployeeAllowancesList.Count - 1
                            .EmployeeAllowancesList(i).Orgid = Orgid
                            .EmployeeAllowancesList(i).Salaryid = salaryid
                            .EmployeeAllowancesList(i).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesList(i).FinYear = FileFinYear
                            .EmployeeAllowancesList(i).ExemptSection = electopopulate
                            .EmployeeAllowancesList(i).Section = "Section 10"
                            .EmployeeAllowancesList(i).AllDesc = electopopulate
                            ' Here AllAmt is always position 74, because the ElseIf already
                            ' required it to be positive.
                            .EmployeeAllowancesList(i).AllAmt = emitems(74)

                            'Insert in revised table
                            If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                            End If
                            'Insert rows
                            .EmployeeAllowancesRevisedList.Add(
                        New etdsFvuDataSet.EmployeeAllowancesRevised With {
                                    .Rowid = Guid.NewGuid.ToString()}
                                              )
                            i = .EmployeeAllowancesRevisedList.Count - 1
                            .EmployeeAllowancesRevisedList(i).Orgid = Orgid
                            .EmployeeAllowancesRevisedList(i).Salaryid = salaryid
                            .EmployeeAllowancesRevisedList(i).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesRevisedList(i).FinYear = FileFinYear
                            .EmployeeAllowancesRevisedList(i).ExemptSection = electopopulate
                            .EmployeeAllowancesRevisedList(i).Section = "Section 10"
                            .EmployeeAllowancesRevisedList(i).AllDesc = electopopulate
                            ' The other-exemption amount is never added to totalexemption, which
                            ' is not read again after this point.
                            .EmployeeAllowancesRevisedList(i).AllAmt = emitems(74)

                        End With
                    End If

#End Region

                End If

            Else

                ' This is the non-text path. Every position is one higher than in the text branch,
                ' and the other-exemption pair is 75 and 76. The same year check applies.
                If FileFinYear >= 2018 Then

                    ' k plays the same role here as i does in the text branch.
                    Dim k As Integer = 0
                    ' Travel concession is at position 70 on this path. A field that is empty or
                    ' reads as zero or negative writes nothing.
                    If emitems(70) <> "" And Val(emitems(70)) > 0 Then
                        ' The list is created on demand here as well, so this branch works whether
                        ' or not earlier records already filled it.
                        If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                        End If
                        'Insert rows
                        With DatasetFVUJson
                            .EmployeeAllowancesList.Add(
                            New etdsFvuDataSet.EmployeeAllowances With {
                                          .Rowid = Guid.NewGuid.ToString()}
                                          )
                            ' Populate rows  section10(5) TA
                            k = .EmployeeAllowancesList.Count - 1
                            .EmployeeAllowancesList(k).Orgid = Orgid
                            .EmployeeAllowancesList(k).Salaryid = salaryid
                            ' The Rowid from the initializer is replaced by a fresh GUID, as on
                            ' the text path.
                            .EmployeeAllowancesList(k).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesList(k).FinYear = FileFinYear
                            .EmployeeAllowancesList(k).ExemptSection = tectopopulate
                            .EmployeeAllowancesList(k).Section = "Section 10(5)"
                            .EmployeeAllowancesList(k).AllDesc = tectopopulate
                            .EmployeeAllowancesList(k).AllAmt = emitems(70)

                            'Insert in revised table
                            If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                            End If
                            'Insert rows
                            .EmployeeAllowancesRevisedList.Add(
                            New etdsFvuDataSet.EmployeeAllowancesRevised With {
                                          .Rowid = Guid.NewGuid.ToString()}
                                          )
                            ' The index is taken again from the revised list's own count before it
                            ' is filled.
                            k = .EmployeeAllowancesRevisedList.Count - 1
                            .EmployeeAllowancesRevisedList(k).Orgid = Orgid
                            .EmployeeAllowancesRevisedList(k).Salaryid = salaryid
                            .EmployeeAllowancesRevisedList(k).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesRevisedList(k).FinYear = FileFinYear
                            .EmployeeAllowancesRevisedList(k).ExemptSection = tectopopulate
                            .EmployeeAllowancesRevisedList(k).Section = "Section 10(5)"
                            .EmployeeAllowancesRevisedList(k).AllDesc = tectopopulate
                            .EmployeeAllowancesRevisedList(k).AllAmt = emitems(70)

                            ' This is the first amount on this path, so the assignment starts the
                            ' total from 0.
                            totalexemption = Val(emitems(70))
                        End With

                    End If

                    ' Gratuity is at position 71 on this path.
                    If emitems(71) <> "" And Val(emitems(71)) > 0 Then
                        If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                        End If
                        'Insert rows
                        With DatasetFVUJson
                            .EmployeeAllowancesList.Add(
                            New etdsFvuDataSet.EmployeeAllowances With {
                                          .Rowid = Guid.NewGuid.ToString()}
                                          )
                            ' Populate rows  section10(10) GratuityForces
                            k = .EmployeeAllowancesList.Count - 1
                            .EmployeeAllowancesList(k).Orgid = Orgid
                            .EmployeeAllowancesList(k).Salaryid = salaryid
                            .EmployeeAllowancesList(k).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesList(k).FinYear = FileFinYear
                            .EmployeeAllowancesList(k).ExemptSection = alectopopulate
                            .EmployeeAllowancesList(k).Section = "Section 10(10)"
                            .EmployeeAllowancesList(k).AllDesc = alectopopulate
                            .EmployeeAllowancesList(k).AllAmt = emitems(71)

                            'Insert in revised table
                            If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                            End If
                            'Insert rows
                            .EmployeeAllowancesRevisedList.Add(
                            New etdsFvuDataSet.EmployeeAllowancesRevised With {
                                          .Rowid = Guid.NewGuid.ToString()}
                                          )
                            k = .EmployeeAllowancesRevisedList.Count - 1
                            .EmployeeAllowancesRevisedList(k).Orgid = Orgid
                            .EmployeeAllowancesRevisedList(k).Salaryid = salaryid
                            .EmployeeAllowancesRevisedList(k).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesRevisedList(k).FinYear = FileFinYear
                            .EmployeeAllowancesRevisedList(k).ExemptSection = alectopopulate
                            .EmployeeAllowancesRevisedList(k).Section = "Section 10(10)"
                            .EmployeeAllowancesRevisedList(k).AllDesc = alectopopulate
                            .EmployeeAllowancesRevisedList(k).AllAmt = emitems(71)
                            ' The total accumulates as on the text path. Example: 2000 plus 5000
                            ' gives 7000.
                            totalexemption = totalexemption + Val(emitems(71))
                        End With
                    End If

                    ' Commuted pension is at position 72 on this path.
                    If emitems(72) <> "" And Val(emitems(72)) > 0 Then
                        If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                        End If
                        'Insert rows
                        With DatasetFVUJson
                            .EmployeeAllowancesList.Add(
                            New etdsFvuDataSet.EmployeeAllowances With
                                         {.Rowid = Guid.NewGuid.ToString()}
                                         )
                            ' Populate rows  section10(10A)- Commuted value of pension under section 10(10A).
                            k = .EmployeeAllowancesList.Count - 1
                            .EmployeeAllowancesList(k).Orgid = Orgid
                            .EmployeeAllowancesList(k).Salaryid = salaryid
                            .EmployeeAllowancesList(k).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesList(k).FinYear = FileFinYear
                            .EmployeeAllowancesList(k).ExemptSection = blectopopulate
                            .EmployeeAllowancesList(k).Section = "Section 10(10A)"
                            .EmployeeAllowancesList(k).AllDesc = blectopopulate
                            .EmployeeAllowancesList(k).AllAmt = emitems(72)

                            'Insert in revised table
                            If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                            End If
                            'Insert rows
                            .EmployeeAllowancesRevisedList.Add(
                            New etdsFvuDataSet.EmployeeAllowancesRevised With
                                         {.Rowid = Guid.NewGuid.ToString()}
                                         )
                            k = .EmployeeAllowancesRevisedList.Count - 1
                            .EmployeeAllowancesRevisedList(k).Orgid = Orgid
                            .EmployeeAllowancesRevisedList(k).Salaryid = salaryid
                            .EmployeeAllowancesRevisedList(k).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesRevisedList(k).FinYear = FileFinYear
                            .EmployeeAllowancesRevisedList(k).ExemptSection = blectopopulate
                            .EmployeeAllowancesRevisedList(k).Section = "Section 10(10A)"
                            .EmployeeAllowancesRevisedList(k).AllDesc = blectopopulate
                            .EmployeeAllowancesRevisedList(k).AllAmt = emitems(72)
                            ' The total adds the pension amount read through Val, so a field such
                            ' as "3000.75" adds 3000.75.
                            totalexemption = totalexemption + Val(emitems(72))
                        End With
                    End If
                    ' Leave encashment is at position 73 on this path.
                    If emitems(73) <> "" And Val(emitems(73)) > 0 Then
                        If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                        End If

                        'Insert rows
                        With DatasetFVUJson
                            .EmployeeAllowancesList.Add(
                            New etdsFvuDataSet.EmployeeAllowances With {
                                         .Rowid = Guid.NewGuid.ToString()}
                                         )
                            ' Populate rows section10(10AA) -Leave Encashment
                            k = .EmployeeAllowancesList.Count - 1
                            .EmployeeAllowancesList(k).Orgid = Orgid
                            .EmployeeAllowancesList(k).Salaryid = salaryid
                            .EmployeeAllowancesList(k).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesList(k).FinYear = FileFinYear
                            .EmployeeAllowancesList(k).ExemptSection = clectopopulate
                            .EmployeeAllowancesList(k).Section = "Section 10(10AA)"
                            .EmployeeAllowancesList(k).AllDesc = clectopopulate
                            .EmployeeAllowancesList(k).AllAmt = emitems(73)

                            'Insert in revised table
                            If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                            End If
                            'Insert rows
                            .EmployeeAllowancesRevisedList.Add(
                               New etdsFvuDataSet.EmployeeAllowancesRevised With {
                                         .Rowid = Guid.NewGuid.ToString()}
                                            )
                            k = .EmployeeAllowancesRevisedList.Count - 1
                            .EmployeeAllowancesRevisedList(k).Orgid = Orgid
                            .EmployeeAllowancesRevisedList(k).Salaryid = salaryid
                            .EmployeeAllowancesRevisedList(k).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesRevisedList(k).FinYear = FileFinYear
                            .EmployeeAllowancesRevisedList(k).ExemptSection = clectopopulate
                            .EmployeeAllowancesRevisedList(k).Section = "Section 10(10AA)"
                            .EmployeeAllowancesRevisedList(k).AllDesc = clectopopulate
                            .EmployeeAllowancesRevisedList(k).AllAmt = emitems(73)
                            ' The total adds leave encashment, the fourth of the five fixed
                            ' sections.
                            totalexemption = totalexemption + Val(emitems(73))
                        End With
                    End If

                    ' On this path position 74 is house rent allowance, while on the text path it
                    ' is the other-exemption amount. If IsFVUImportFromTXT does not match the
                    ' record's layout, amounts are filed under the wrong sections.
                    If emitems(74) <> "" And Val(emitems(74)) > 0 Then
                        If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                        End If
                        'Insert rows
                        With DatasetFVUJson
                            .EmployeeAllowancesList.Add(
                            New etdsFvuDataSet.EmployeeAllowances With {
                                         .Rowid = Guid.NewGuid.ToString()}
                                         )
                            ' Populate rows  section10(13A)- Dlect
                            k = .EmployeeAllowancesList.Count - 1
                            .EmployeeAllowancesList(k).Orgid = Orgid
                            .EmployeeAllowancesList(k).Salaryid = salaryid
                            .EmployeeAllowancesList(k).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesList(k).FinYear = FileFinYear
                            .EmployeeAllowancesList(k).ExemptSection = dlectopopulate
                            .EmployeeAllowancesList(k).Section = "Section 10(13A)"
                            .EmployeeAllowancesList(k).AllDesc = dlectopopulate
                            .EmployeeAllowancesList(k).AllAmt = emitems(74)

                            'Insert in revised table
                            If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                            End If
                            'Insert rows
                            .EmployeeAllowancesRevisedList.Add(
                            New etdsFvuDataSet.EmployeeAllowancesRevised With {
                                         .Rowid = Guid.NewGuid.ToString()}
                                         )
                            k = .EmployeeAllowancesRevisedList.Count - 1
                            .EmployeeAllowancesRevisedList(k).Orgid = Orgid
                            .EmployeeAllowancesRevisedList(k).Salaryid = salaryid
                            .EmployeeAllowancesRevisedList(k).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesRevisedList(k).FinYear = FileFinYear
                            .EmployeeAllowancesRevisedList(k).ExemptSection = dlectopopulate
                            .EmployeeAllowancesRevisedList(k).Section = "Section 10(13A)"
                            .EmployeeAllowancesRevisedList(k).AllDesc = dlectopopulate
                            .EmployeeAllowancesRevisedList(k).AllAmt = emitems(74)
                            ' House rent allowance is the last amount added to totalexemption on
                            ' this path.
                            totalexemption = totalexemption + Val(emitems(74))
                        End With
                    End If

                    ' This uses the same decision as the text branch, with 75 as the row's own
                    ' amount and 76 as the fallback. If 76 is positive but 75 is empty, no row is
                    ' written.
                    If Val(emitems(76)) > 0 Then
                        If emitems(75) <> "" Then

                            If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                            End If
                            'Insert rows
                            With DatasetFVUJson
                                .EmployeeAllowancesList.Add(
                        New etdsFvuDataSet.EmployeeAllowances With {
                                         .Rowid = Guid.NewGuid.ToString()}
                                         )
                                ' Populate rows  section10- Elec
                                k = .EmployeeAllowancesList.Count - 1
                                .EmployeeAllowancesList(k).Orgid = Orgid
                                .EmployeeAllowancesList(k).Salaryid = salaryid
                                .EmployeeAllowancesList(k).Rowid = Guid.NewGuid.ToString
                                .EmployeeAllowancesList(k).FinYear = FileFinYear
                                .EmployeeAllowancesList(k).ExemptSection = electopopulate
                                .EmployeeAllowancesList(k).Section = "Section 10"
                                .EmployeeAllowancesList(k).AllDesc = electopopulate
                                ' Example with this layout: total 0, 75 = "0" and 76 = "4000"
                                ' gives AllAmt "4000". Any positive fixed-section amount, or a
                                ' non-zero 75, makes AllAmt the value of 75.
                                If totalexemption <= 0 And Val(emitems(75)) = 0 And Val(emitems(76)) > 0 Then
                                    .EmployeeAllowancesList(k).AllAmt = emitems(76)
                                Else
                                    .EmployeeAllowancesList(k).AllAmt = emitems(75)
                                End If

                                'Insert in revised table
                                If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                    DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                                End If
                                'Insert rows
                                .EmployeeAllowancesRevisedList.Add(
                        New etdsFvuDataSet.EmployeeAllowancesRevised With {
                                         .Rowid = Guid.NewGuid.ToString()}
                                         )
                                k = .EmployeeAllowancesRevisedList.Count - 1
                                .EmployeeAllowancesRevisedList(k).Orgid = Orgid
                                .EmployeeAllowancesRevisedList(k).Salaryid = salaryid
                                .EmployeeAllowancesRevisedList(k).Rowid = Guid.NewGuid.ToString
                                .EmployeeAllowancesRevisedList(k).FinYear = FileFinYear
                                .EmployeeAllowancesRevisedList(k).ExemptSection = electopopulate
                                .EmployeeAllowancesRevisedList(k).Section = "Section 10"
                                .EmployeeAllowancesRevisedList(k).AllDesc = electopopulate
                                ' This repeats the main-list test so that the revised row holds
                                ' the same amount.
                                If totalexemption <= 0 And Val(emitems(75)) = 0 And Val(emitems(76)) > 0 Then
                                    .EmployeeAllowancesRevisedList(k).AllAmt = emitems(76)
                                Else
                                    .EmployeeAllowancesRevisedList(k).AllAmt = emitems(75)
                                End If
                            End With
                        End If

                    ElseIf emitems(75) <> "" And Val(emitems(75)) > 0 Then

                        ' This branch is reached when 76 is not positive, and it needs 75 to read
                        ' as positive.
                        If DatasetFVUJson.EmployeeAllowancesList Is Nothing Then
                            DatasetFVUJson.EmployeeAllowancesList = New List(Of etdsFvuDataSet.EmployeeAllowances)
                        End If
                        'Insert rows
                        With DatasetFVUJson
                            .EmployeeAllowancesList.Add(
                        New etdsFvuDataSet.EmployeeAllowances With {
                                         .Rowid = Guid.NewGuid.ToString()}
                                         )
                            ' Populated Rows  section10- Elec
                            k = .EmployeeAllowancesList.Count - 1
                            .EmployeeAllowancesList(k).Orgid = Orgid
                            .EmployeeAllowancesList(k).Salaryid = salaryid
                            .EmployeeAllowancesList(k).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesList(k).FinYear = FileFinYear
                            .EmployeeAllowancesList(k).ExemptSection = electopopulate
                            .EmployeeAllowancesList(k).Section = "Section 10"
                            .EmployeeAllowancesList(k).AllDesc = electopopulate
                            ' Here AllAmt is taken from position 75 with no fallback.
                            .EmployeeAllowancesList(k).AllAmt = emitems(75)

                            'Insert in revised table
                            If DatasetFVUJson.EmployeeAllowancesRevisedList Is Nothing Then
                                DatasetFVUJson.EmployeeAllowancesRevisedList = New List(Of etdsFvuDataSet.EmployeeAllowancesRevised)
                            End If
                            'Insert rows
                            .EmployeeAllowancesRevisedList.Add(
                        New etdsFvuDataSet.EmployeeAllowancesRevised With {
                                         .Rowid = Guid.NewGuid.ToString()}
                                         )
                            k = .EmployeeAllowancesRevisedList.Count - 1
                            .EmployeeAllowancesRevisedList(k).Orgid = Orgid
                            .EmployeeAllowancesRevisedList(k).Salaryid = salaryid
                            .EmployeeAllowancesRevisedList(k).Rowid = Guid.NewGuid.ToString
                            .EmployeeAllowancesRevisedList(k).FinYear = FileFinYear
                            .EmployeeAllowancesRevisedList(k).ExemptSection = electopopulate
                            .EmployeeAllowancesRevisedList(k).Section = "Section 10"
                            .EmployeeAllowancesRevisedList(k).AllDesc = electopopulate
                            ' Both rows of this block carry the same amount and labels but
                            ' different Rowid values.
                            .EmployeeAllowancesRevisedList(k).AllAmt = emitems(75)

                        End With
                    End If
                End If
            End If


            ' This is reached only when no exception occurred, including when the year check
            ' skipped all the work.
            getExemptAllowanceData = True
        Catch ex As Exception
            ' Any exception, such as an index past the end of emitems, is passed to
            ' clsloggerDAL.getErrorMsg and not rethrown. The caller sees only False, and rows
            ' appended before the failure remain in both lists.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
#End Region

End Class

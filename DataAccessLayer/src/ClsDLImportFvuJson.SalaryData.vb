' Turns one split employee record, emitems, into one entry in EmployeesalaryDetailsList and one in
' EmployeeSalaryDetailsRevisedList, both held on the shared DatasetFVUJson object. The deductee is
' first looked up in the ddmaster DataTable and then among the in-memory DeducteeMasterList rows.
' If neither has it, a new deductee is created in both master lists from the shared DeducteeCode
' and DeducteeAutonumber counters. salarymaster is then checked for the employee and FileFinYear:
' a hit removes the new entries, otherwise the amounts are read from one of two field layouts
' chosen by IsFVUImportFromTXT. The caller's Salaryid is stored on the entries and passed to the
' landlord, lender, superannuation and exempt-allowance readers.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports GenricClass
Imports Microsoft.VisualBasic.FileIO

Partial Public Class ClsDLImportFvuJson

    ''' <summary>
    ''' Adds one original and one revised salary entry for the employee record in emitems and links
    ''' them to a deductee. The deductee is found in ddmaster, found among deductees already created
    ''' during this import, or created in both master lists. Salaryid is an in/out value: it is used
    ''' as the new salary ID and cleared when a salary already exists.
    ''' </summary>
    Function getSalaryData(ByVal emitems() As String, ByVal Orgid As String, ByRef Salaryid As String) As Boolean
        ' The only place this becomes True is the end of the branch where no salary exists yet. A
        ' False result therefore covers both a duplicate salary and a caught exception, and the
        ' caller has to tell them apart another way.
        Dim returnvalue As Boolean
        returnvalue = False
        Dim Empid As String
        ' RowDeducteeCode and RowAutoNumber hold the matched ddmaster row's values. A revised
        ' master record built later for that deductee keeps them instead of drawing new numbers
        ' from the shared counters.
        Dim RowDeducteeCode As Long
        Dim RowAutoNumber As Integer
        ' quarter is written only to the Quarter field of revised deductee master records. Neither
        ' the original master rows nor either salary entry carries it.
        Dim quarter As Byte
        Try
            ' Any FileQuarter other than Q1-Q4 leaves quarter at 0.
            Select Case FileQuarter
                ' Only these four exact strings set quarter. Example: FileQuarter "Q3" gives 3,
                ' which is then stored as Quarter on any revised master record this call writes.
                Case "Q1"
                    quarter = 1
                Case "Q2"
                    quarter = 2
                Case "Q3"
                    quarter = 3
                Case "Q4"
                    quarter = 4
            End Select


            returnvalue = False
            ' Both salary lists are created on first use and then shared across calls.
            If DatasetFVUJson.EmployeesalaryDetailsList Is Nothing Then
                ' The lists live on DatasetFVUJson, so entries from earlier calls in the same
                ' import stay in place and this call's entry is added after them.
                DatasetFVUJson.EmployeesalaryDetailsList = New List(Of etdsFvuDataSet.EmployeesalaryDetails)
            End If
            ' The entry is appended before the deductee lookup and before the salary check. That
            ' is why the existing-salary branch has to take it out again instead of never adding
            ' it.
            DatasetFVUJson.EmployeesalaryDetailsList.Add(New etdsFvuDataSet.EmployeesalaryDetails With {
               .Salaryid = Guid.NewGuid().ToString
           })
            ' Dtlcount is the index of the entry just appended, and the same index is used for
            ' EmployeeSalaryDetailsRevisedList. Both lists must therefore stay the same length:
            ' every append or removal in one has to be matched in the other.
            Dim Dtlcount As Integer = DatasetFVUJson.EmployeesalaryDetailsList.Count - 1
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Orgid = Orgid


            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Orgid = Orgid
            ' The GUID given when the entry was created is replaced here by the caller's Salaryid.
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Salaryid = Salaryid
            ' FinYear takes FileFinYear. The same year later filters salarymaster and picks the
            ' gross-salary rule, so one call never mixes years.
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).FinYear = FileFinYear

            'variable added for rectification file


            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).RecordFlag = "O"
            ' RecordFlag "O" and an empty PanUpdateFlag are set here and set again along the
            ' branches below. Whichever branch runs, the entry ends with "O" and an empty flag.
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanUpdateFlag = ""
            ' Val yields 0 for empty or non-numeric text and stops at the first non-numeric
            ' character: "12abc" gives 12.
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanCountUpdate = Val(emitems(31))

            ' FVUMode is copied as raw text from emitems(4), with no check on its value.
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).FVUMode = emitems(4)



            ' table empsalrevised

            If DatasetFVUJson.EmployeeSalaryDetailsRevisedList Is Nothing Then
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList = New List(Of etdsFvuDataSet.EmployeeSalaryDetailsRevised)
            End If

            ' The fresh GUID given here is overwritten a few lines below by the caller's Salaryid,
            ' just as in the original list, so the two entries end up with the same Salaryid.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Add(New etdsFvuDataSet.EmployeeSalaryDetailsRevised With {
          .Salaryid = Guid.NewGuid().ToString
           })
            ' This uses the index taken from the original list, so the revised entry added just
            ' above must land at the same position.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Orgid = Orgid

            ' Sharing the Salaryid makes this revised entry the counterpart of the original one.
            ' The sub-record readers called later receive the same ID.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Salaryid = Salaryid
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).FinYear = FileFinYear


            ' The revised entry starts with the same flags and PAN count as the original entry,
            ' read from the same field.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).RecordFlag = "O"
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanUpdateFlag = ""
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanCountUpdate = Val(emitems(31))

            ' PanNoRv holds the PAN as read, including the placeholder values.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanNoRv = emitems(6)

            'variable added for rectification file

            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld6II = Val(emitems(34))
            ' In this layout fld6II and PrvEmpAmt read emitems(34) and emitems(35). The add/edit
            ' path later writes the same positions again, while the text path moves them one place
            ' down.
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PrvEmpAmt = Val(emitems(35))
            ' The two tax positions are crossed: PrvTaxDed reads emitems(37) and TotTaxDed reads
            ' emitems(36). Example: 36 = 12000 and 37 = 3000 give TotTaxDed 12000 and PrvTaxDed
            ' 3000.
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PrvTaxDed = Val(emitems(37))
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).TotTaxDed = Val(emitems(36))
            ' A value that trims to one character or less is kept as read; anything longer becomes
            ' "N". Example: "Y" stays "Y", "YES" becomes "N".
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))

            ' The revised entry gets the same values from the same positions, so at this point the
            ' two entries agree field for field.
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld6II = Val(emitems(34))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PrvEmpAmt = Val(emitems(35))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PrvTaxDed = Val(emitems(37))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).TotTaxDed = Val(emitems(36))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))

            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).FVUMode = emitems(4)

            ' Empid is the key for the rest of the call. It chooses between the in-memory search
            ' and the ddmaster-found branch below, and it is the value given to the salarymaster
            ' filter.
            Empid = ""
            ' DataTable.Select returns an empty array, not Nothing, when no row matches. The
            ' Length test below is therefore enough to tell a hit from a miss.
            Dim drmst As DataRow()
            drmst = Nothing
            ' An empty ddmaster skips the lookup, which leaves Empid empty and creates or reuses
            ' an in-memory deductee below.
            If ddmaster.Tables(0).Rows.Count <> 0 Then
                ' These three values are placeholders, not real PANs, so the PAN alone cannot tell
                ' two employees apart. The PAN reference number in emitems(7) is added to the
                ' filter when it is present.
                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or emitems(6) = "PANINVALID" Then
                    ' A reference number narrows a placeholder-PAN match to one applicant. Without
                    ' one, the filter falls back to name and placeholder PAN only.
                    If emitems(7) <> "" Then
                        ' Single quotes are doubled so the name can sit inside a DataTable filter
                        ' string. Spaces are reduced in two passes: a run of three spaces becomes
                        ' two, then one; a run of two becomes one.
                        drmst = ddmaster.Tables(0).Select("FirstName='" & (emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) & "' and PAN='" & Replace(emitems(6), "'", "''") & "'and PanRefNumber='" & Replace(emitems(7), "'", "''") & "'")
                    Else
                        ' With no reference number the filter is the same as for a real PAN. Every
                        ' employee with this name and the same placeholder value therefore matches
                        ' the same ddmaster rows, and the first of them is taken.
                        drmst = ddmaster.Tables(0).Select("FirstName='" & (emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) & "' and PAN='" & Replace(emitems(6), "'", "''") & "'")
                    End If
                Else
                    ' The name in these ddmaster filters gets the quote doubling and space
                    ' reduction but is not passed through ReplaceExtraSpaces. This differs from
                    ' the in-memory comparisons and from the FirstName stored for new deductees.
                    drmst = ddmaster.Tables(0).Select("FirstName='" & (emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) & "' and PAN='" & Replace(emitems(6), "'", "''") & "'")
                End If

                ' No match leaves Empid empty. That sends the call into the in-memory search and,
                ' failing that, into creating a new deductee.
                If drmst.Length > 0 Then
                    ' When several rows match, the first one is used.
                    Empid = drmst(0)("DeducteeID")
                    ' The code is kept so that a revised master record added later for this
                    ' deductee carries the same DeducteeCode as the ddmaster row.
                    RowDeducteeCode = drmst(0)("DeducteeCode")
                    ' A null AutoNumber is treated as 0.
                    RowAutoNumber = IIf(IsDBNull(drmst(0)("AutoNumber")), 0, drmst(0)("AutoNumber"))


                    ' The salary entries point at the ddmaster DeducteeID, so no
                    ' DeducteeMasterList row is added for this employee on this path.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Empid = Empid
                    ' On a ddmaster match the fields below are set again from the same sources
                    ' they were read from above. The only thing the match changes on the two
                    ' salary entries is their Empid.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).RecordFlag = "O"
                    'variable added for rectification file
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanCountUpdate = Val(emitems(31))


                    ' The revised entry gets the same Empid. The ddmaster-found branch further
                    ' down may also add a revised master record carrying this ID.
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Empid = Empid
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).RecordFlag = "O"
                    'variable added for rectification file
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanUpdateFlag = ""
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanCountUpdate = Val(emitems(31))

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanNoRv = emitems(6)

                    'variable added for rectification file

                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))


                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))


                Else
                    ' These resets make the later code see no deductee. RowDeducteeCode and
                    ' RowAutoNumber are read only on the ddmaster-found branch, which an empty
                    ' Empid rules out.
                    Empid = ""
                    RowDeducteeCode = 0
                    RowAutoNumber = 0
                End If


            End If

            ' isert deductee master

            If Empid = "" Then
                ' drDucteeFil collects every in-memory master row that matches this employee under
                ' the rule chosen by the PAN checks below. Only its first element is used.
                Dim drDucteeFil As List(Of etdsFvuDataSet.DeducteeMaster)
                drDucteeFil = New List(Of etdsFvuDataSet.DeducteeMaster)

                drDucteeFil = New List(Of etdsFvuDataSet.DeducteeMaster)
                ' The same three placeholder values as in the ddmaster lookup decide the rule, so
                ' both lookups agree on which PANs are placeholders.
                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or emitems(6) = "PANINVALID" Then
                    If emitems(7) <> "" Then

                        ' ForEach visits the master rows in list order, so drDucteeFil(0) below is
                        ' the earliest matching row in the list.
                        DatasetFVUJson.DeducteeMasterList.ForEach(Sub(row)
                                                                      ' Stored FirstName values go through the same quote
                                                                      ' doubling, space reduction and ReplaceExtraSpaces
                                                                      ' as here (see where new deductees are created). The
                                                                      ' name must be transformed identically on both sides
                                                                      ' or no stored row will ever match.
                                                                      If row.FirstName = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) And row.PanRefNumber = emitems(7) And row.RecordFlag IsNot "D" Then
                                                                          ' The lambda rebuilds the normalised name for each
                                                                          ' row it checks. A match needs only name, reference
                                                                          ' number and a RecordFlag other than "D"; the PAN
                                                                          ' text is not compared.
                                                                          drDucteeFil.Add(row)
                                                                      End If
                                                                  End Sub)
                    Else

                        DatasetFVUJson.DeducteeMasterList.ForEach(Sub(row)
                                                                      ' In this list the PAN itself is not compared. A
                                                                      ' placeholder PAN with no reference number matches
                                                                      ' on name and RecptType = 2, and a real PAN (below)
                                                                      ' matches on name and RecptType <> 2.
                                                                      If row.FirstName = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) And row.RecptType = 2 And row.RecordFlag IsNot "D" Then
                                                                          drDucteeFil.Add(row)
                                                                      End If
                                                                  End Sub)
                    End If
                Else

                    DatasetFVUJson.DeducteeMasterList.ForEach(Sub(row)
                                                                  ' Example: two records named "A KUMAR" with
                                                                  ' different real PANs. If ddmaster has neither, the
                                                                  ' second record matches the deductee created for the
                                                                  ' first, because only name, RecptType and RecordFlag
                                                                  ' are compared here.
                                                                  If row.FirstName = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) And row.RecptType <> 2 And row.RecordFlag IsNot "D" Then
                                                                      drDucteeFil.Add(row)
                                                                  End If
                                                              End Sub)
                End If
                ' An earlier in-memory deductee is reused, and its master and revised records are
                ' refreshed from this employee record.
                If drDucteeFil.Count > 0 Then
                    ' Only the salary entries take the matched DeducteeID here. The local Empid
                    ' stays empty, and that empty value is what the salarymaster filter below
                    ' receives.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Empid = drDucteeFil(0).DeducteeID
                    ' The matched deductee is reached by its AutoNumber minus one in
                    ' DeducteeMasterList and by its DeducteeID in DeducteeMasterRevisedList. This
                    ' needs AutoNumber n to sit at index n-1 in DeducteeMasterList. New deductees
                    ' keep that because each one is
                    ' appended to both lists and given the current DeducteeAutonumber, which only
                    ' goes up by one after both appends.
                    DatasetFVUJson.DeducteeMasterList(drDucteeFil(0).AutoNumber - 1).Gender = IIf(emitems(9) = "W", 1, 0)
                    ' Date of birth is 01/01/1950 when emitems(9) is "S" and 01/01/1980 otherwise.
                    DatasetFVUJson.DeducteeMasterList(drDucteeFil(0).AutoNumber - 1).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    ' The date text gets hyphens inserted at positions 2 and 5: "15062019" becomes
                    ' "15-06-2019". CDate then parses it under the current culture. Text that is
                    ' not a date throws, and the outer handler returns False.
                    DatasetFVUJson.DeducteeMasterList(drDucteeFil(0).AutoNumber - 1).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    ' RetirementDate is built from emitems(11) the same way DateofJoining is built
                    ' from emitems(10). Both expect day and month digits in the first four
                    ' characters and the year after them.
                    DatasetFVUJson.DeducteeMasterList(drDucteeFil(0).AutoNumber - 1).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    'variable added for rectification file
                    DatasetFVUJson.DeducteeMasterList(drDucteeFil(0).AutoNumber - 1).PanCountUpdate = Val(emitems(31))
                    ' The reused master row is re-flagged "O" with empty PAN-update and name
                    ' flags. Whatever flags it had before are replaced on the strength of this
                    ' employee record.
                    DatasetFVUJson.DeducteeMasterList(drDucteeFil(0).AutoNumber - 1).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterList(drDucteeFil(0).AutoNumber - 1).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterList(drDucteeFil(0).AutoNumber - 1).DNameFlag = ""

                    'variable added for rectification file
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).RecordFlag = "O"
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanUpdateFlag = ""
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Empid = drDucteeFil(0).DeducteeID
                    ' FindIndex returns -1 when no revised record carries this DeducteeID.
                    ' Indexing with -1 then throws, and the outer handler returns False with both
                    ' new salary entries still in their lists.
                    Dim RevIndex As Integer = DatasetFVUJson.DeducteeMasterRevisedList.FindIndex(Function(r) r.DeducteeID = drDucteeFil(0).DeducteeID)
                    ' The revised master row gets the same gender, birth date, joining date and
                    ' retirement date as the original row just updated, computed again from the
                    ' same fields.
                    DatasetFVUJson.DeducteeMasterRevisedList(RevIndex).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterRevisedList(RevIndex).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterRevisedList(RevIndex).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(RevIndex).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(RevIndex).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(RevIndex).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(RevIndex).DNameFlag = ""

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanUpdateFlag = ""
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanCountUpdate = Val(emitems(31))

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanNoRv = emitems(6)

                    'variable added for rectification file
                    DatasetFVUJson.DeducteeMasterRevisedList(RevIndex).PanCountUpdate = Val(emitems(31))
                    ' Quarter is refreshed only on the revised master record; the original master
                    ' row keeps no quarter.
                    DatasetFVUJson.DeducteeMasterRevisedList(RevIndex).Quarter = quarter

                    'variable added for rectification file

                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))


                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld6II = Val(emitems(34))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PrvEmpAmt = Val(emitems(35))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PrvTaxDed = Val(emitems(37))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).TotTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))

                    ' On this reuse path FVUMode is set again on the revised salary entry only.
                    ' The original entry keeps the value set near the top from the same field.
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).FVUMode = emitems(4)
                Else
                    '  insert other Deductee file with deducteeid

                    Empid = System.Guid.NewGuid().ToString()
                    ' The master list is created on first use. The master list and the revised
                    ' master list are then appended as a pair, so each new deductee exists in
                    ' both.
                    If DatasetFVUJson.DeducteeMasterList Is Nothing Then
                        DatasetFVUJson.DeducteeMasterList = New List(Of etdsFvuDataSet.DeducteeMaster)
                    End If
                    ' The DeducteeID in the initialiser is the new GUID, which also becomes Empid
                    ' on both salary entries.
                    DatasetFVUJson.DeducteeMasterList.Add(New etdsFvuDataSet.DeducteeMaster With {
                                                            .DeducteeID = Empid
                                                        })
                    ' Deductees created here get recipient type 0. They can later be matched by
                    ' the RecptType <> 2 search and never by the RecptType = 2 search.
                    recipienttype = 0
                    ' DDLcount is the position of the master row just appended. The revised row
                    ' gets its own index, DDLcount2, because the revised list also receives rows
                    ' that have no master row.
                    Dim DDLcount As Integer = DatasetFVUJson.DeducteeMasterList.Count - 1
                    ' The original salary entry takes the new deductee's ID straight away. The
                    ' revised entry is linked further down, when the revised master record is
                    ' created.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Empid = Empid
                    DatasetFVUJson.DeducteeMasterList(DDLcount).DeducteeID = Empid
                    ' PAN is stored as read, placeholder values included. Later in-memory matches
                    ' against this row therefore rely on name, reference number and RecptType
                    ' rather than on this text.
                    DatasetFVUJson.DeducteeMasterList(DDLcount).PAN = emitems(6)
                    ' The quote doubling and space reduction run before ReplaceExtraSpaces. The
                    ' stored FirstName is therefore the result of all three steps, which is the
                    ' form the in-memory comparisons build from each new record.
                    DatasetFVUJson.DeducteeMasterList(DDLcount).FirstName = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVUJson.DeducteeMasterList(DDLcount).OrgID = Orgid
                    ' DeducteeCode and DeducteeAutonumber are shared counters. Both the master and
                    ' revised records take the same values, and each counter is advanced only
                    ' after both records have them.
                    DatasetFVUJson.DeducteeMasterList(DDLcount).DeducteeCode = DeducteeCode
                    ' A PAN validity mark of "Y" or blank is stored as "True"; any other value as
                    ' "False".
                    DatasetFVUJson.DeducteeMasterList(DDLcount).PanvalidFlag = IIf(emitems(30) = "Y" Or emitems(30) = "", "True", "False")
                    'variable added for rectification file
                    DatasetFVUJson.DeducteeMasterList(DDLcount).PanCountUpdate = Val(emitems(31))

                    DatasetFVUJson.DeducteeMasterList(DDLcount).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterList(DDLcount).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterList(DDLcount).DNameFlag = ""
                    ' this is done for deductee master revised
                    If DatasetFVUJson.DeducteeMasterRevisedList Is Nothing Then
                        DatasetFVUJson.DeducteeMasterRevisedList = New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                    End If
                    ' The revised master record is added with the same DeducteeID. This pairs it
                    ' with the master row by ID rather than by list position.
                    DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised With {
                                                          .DeducteeID = Empid
                                                      })

                    Dim DDLcount2 As Integer = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1
                    ' The revised salary entry takes the same new Empid as the original entry.
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Empid = Empid
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DeducteeID = Empid
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).PAN = emitems(6)
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).FirstName = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).OrgID = Orgid
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DeducteeCode = DeducteeCode

                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DNameFlag = ""

                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).PanvalidFlag = IIf(emitems(30) = "Y" Or emitems(30) = "", "True", "False")
                    'variable added for rectification file
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).PanCountUpdate = Val(emitems(31))
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).Quarter = quarter





                    ' Example: with DeducteeCode at 7, both records of this deductee carry 7 and
                    ' the next new deductee gets 8. Deductees matched in ddmaster leave the
                    ' counter where it is.
                    DeducteeCode += 1
                    ' Gender and date of birth both come from emitems(9). "W" gives Gender 1 and
                    ' the 1980 birth date, "S" gives Gender 0 and the 1950 date, and any other
                    ' value gives 0 and 1980.
                    DatasetFVUJson.DeducteeMasterList(DDLcount).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterList(DDLcount).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterList(DDLcount).DeducteeID = DatasetFVUJson.DeducteeMasterList(DDLcount).DeducteeID
                    ' A joining date that CDate cannot parse throws here. By then both master rows
                    ' are appended and DeducteeCode is advanced, while DeducteeAutonumber is not
                    ' yet. The outer handler returns False without undoing any of this.
                    DatasetFVUJson.DeducteeMasterList(DDLcount).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterList(DDLcount).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    ' New deductees get a fixed designation because the employee record carries
                    ' none.
                    DatasetFVUJson.DeducteeMasterList(DDLcount).Designation = "Not available"
                    ' CreatedBy and LastUpdatedBy take the shared currentuser. Both timestamps
                    ' come from Now, the local clock.
                    DatasetFVUJson.DeducteeMasterList(DDLcount).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterList(DDLcount).CreatedOn = Now
                    DatasetFVUJson.DeducteeMasterList(DDLcount).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterList(DDLcount).LastUpdatedOn = Now
                    ' DeducteeType comes from the shared EmployeeType field, and RecptType from
                    ' recipienttype, which was set to 0 just above.
                    DatasetFVUJson.DeducteeMasterList(DDLcount).DeducteeType = EmployeeType
                    DatasetFVUJson.DeducteeMasterList(DDLcount).RecptType = recipienttype
                    ' PanRefNumber is kept so that a later record with the same placeholder PAN,
                    ' reference number and name can find this row in the in-memory search.
                    DatasetFVUJson.DeducteeMasterList(DDLcount).PanRefNumber = emitems(7)
                    ' The reuse branch reaches this row as DeducteeMasterList(AutoNumber - 1). The
                    ' number stored here therefore has to be DDLcount + 1 for that lookup to land
                    ' on this row.
                    DatasetFVUJson.DeducteeMasterList(DDLcount).AutoNumber = DeducteeAutonumber
                    DatasetFVUJson.DeducteeMasterList(DDLcount).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterList(DDLcount).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterList(DDLcount).DNameFlag = ""


                    ' From here the revised record is filled with the same values as the master
                    ' row, and it also carries Quarter.
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DeducteeID = DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DeducteeID
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).Designation = "Not available"
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).CreatedOn = Now
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).LastUpdatedOn = Now
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DeducteeType = EmployeeType
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).RecptType = recipienttype
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).PanRefNumber = emitems(7)
                    ' AutoNumber equals the master row's value, so both records of this deductee
                    ' carry the same number before the counter moves on.
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).AutoNumber = DeducteeAutonumber
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DNameFlag = ""
                    'variable added for rectification file
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).Quarter = quarter


                    ' Advanced once per new deductee, after both records have taken the current
                    ' value.
                    DeducteeAutonumber += 1
                End If


            Else
                ' This branch runs when the employee was found in ddmaster. It adds a revised
                ' master record only when DeducteeMasterRevisedList has no row with the same name
                ' and PAN or reference number.
                Dim drDucteeFil As List(Of etdsFvuDataSet.DeducteeMasterRevised)
                ' Only the revised master list is searched here. If a matching revised record
                ' already exists, nothing more is added and the salary entries keep the ddmaster
                ' Empid.
                drDucteeFil = New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                drDucteeFil = New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                ' Unlike the master-list search, a placeholder PAN with no reference number is
                ' matched here on name and the PAN text itself, not on RecptType.
                If emitems(6) = "PANNOTAVBL" Or emitems(6) = "PANAPPLIED" Or emitems(6) = "PANINVALID" Then
                    If emitems(7) <> "" Then
                        ' The lambda compares PanRefNumber with emitems(7) as read and FirstName
                        ' with the normalised name. This is the same pair the master-list search
                        ' uses when a reference number is present.
                        DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(row)
                                                                             If row.FirstName = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) And row.PanRefNumber = emitems(7) And row.RecordFlag IsNot "D" Then
                                                                                 drDucteeFil.Add(row)
                                                                             End If
                                                                         End Sub)
                    Else
                        DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(row)
                                                                             If row.FirstName = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) And row.PAN = emitems(6) And row.RecordFlag IsNot "D" Then
                                                                                 drDucteeFil.Add(row)
                                                                             End If
                                                                         End Sub)
                    End If
                Else
                    DatasetFVUJson.DeducteeMasterRevisedList.ForEach(Sub(row)
                                                                         ' A real PAN matches on normalised name and PAN. Two
                                                                         ' employees with the same name but different PANs
                                                                         ' therefore get separate revised records here.
                                                                         If row.FirstName = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " ")) And row.PAN = emitems(6) And row.RecordFlag IsNot "D" Then
                                                                             drDucteeFil.Add(row)
                                                                         End If
                                                                     End Sub)
                End If

                ' Count <= 0 means no revised record matched. When one does match, nothing is
                ' added, but the salary entries still point at Empid from ddmaster.
                If drDucteeFil.Count <= 0 Then
                    If DatasetFVUJson.DeducteeMasterRevisedList Is Nothing Then
                        DatasetFVUJson.DeducteeMasterRevisedList = New List(Of etdsFvuDataSet.DeducteeMasterRevised)
                    End If
                    ' The new revised record reuses the DeducteeID found in ddmaster, so it
                    ' matches that deductee rather than getting a new ID.
                    DatasetFVUJson.DeducteeMasterRevisedList.Add(New etdsFvuDataSet.DeducteeMasterRevised With {
                                                                   .DeducteeID = Empid
                                                               })

                    ' DDLcount2 is the position of the revised row just appended. No master row is
                    ' added on this path.
                    Dim DDLcount2 As Integer = DatasetFVUJson.DeducteeMasterRevisedList.Count - 1
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Empid = Empid
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DeducteeID = Empid
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).PAN = emitems(6)
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).FirstName = ReplaceExtraSpaces(emitems(8).Replace("'", "''").Replace("   ", "  ").Replace("  ", " "))
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).OrgID = Orgid
                    ' The revised copy of a deductee found in ddmaster keeps that row's
                    ' DeducteeCode and AutoNumber. The shared counters are not advanced on this
                    ' path.
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DeducteeCode = RowDeducteeCode

                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DNameFlag = ""

                    ' PanvalidFlag comes from this record's emitems(30), not from the ddmaster
                    ' row.
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).PanvalidFlag = IIf(emitems(30) = "Y" Or emitems(30) = "", "True", "False")
                    'variable added for rectification file
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).PanCountUpdate = Val(emitems(31))
                    ' Personal fields come from this record rather than from the ddmaster row.
                    ' Only the ID, DeducteeCode and AutoNumber come from that row.
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).Gender = IIf(emitems(9) = "W", 1, 0)
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DateofBirth = IIf(emitems(9) = "S", "01/01/1950", "01/01/1980")
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DeducteeID = DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DeducteeID


                    ' Unparsable joining or retirement text throws here. This revised record was
                    ' already appended, so the partly filled record stays in the list.
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DateofJoining = CDate(emitems(10).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).RetirementDate = CDate(emitems(11).Insert(2, "-").Insert(5, "-"))
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).Designation = "Not available"
                    ' CreatedBy and the timestamps record this import, not when the ddmaster
                    ' deductee was first created.
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).CreatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).CreatedOn = Now
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).LastUpdatedBy = currentuser
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).LastUpdatedOn = Now
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DeducteeType = EmployeeType
                    ' recipienttype is not assigned on this path. The record takes whatever the
                    ' shared field holds when the call reaches this line.
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).RecptType = recipienttype
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).PanRefNumber = emitems(7)
                    ' AutoNumber is the ddmaster row's value, or 0 when that column was null. This
                    ' revised record is never reached through the AutoNumber - 1 lookup, which
                    ' indexes only DeducteeMasterList.
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).AutoNumber = RowAutoNumber

                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).RecordFlag = "O"
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).PanUpdateFlag = ""
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).DNameFlag = ""
                    'variable added for rectification file
                    DatasetFVUJson.DeducteeMasterRevisedList(DDLcount2).Quarter = quarter

                End If


            End If


            'check for salary data
            Dim dr() = salarymaster.Tables(0).Select("Empid='" & Empid & "' and finyear=" & FileFinYear)
            ' The existing-salary test is a DataTable filter on the Empid text and FileFinYear.
            ' The year is concatenated without quotes, so it is compared as a number. Example:
            ' Empid abc and year 2019 give Empid='abc' and finyear=2019.
            If dr.Length > 0 Then
                'variable added for rectificationfile
                DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).RecordFlag = "O"
                DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanUpdateFlag = ""


                'variable added for rectificationfile
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).RecordFlag = "O"
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanUpdateFlag = ""
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanCountUpdate = Val(emitems(31))

                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).FVUMode = emitems(4)

                DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanNoRv = emitems(6)

            'variable added for rectification file


            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld6II = Val(emitems(34))
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PrvEmpAmt = Val(emitems(35))
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PrvTaxDed = Val(emitems(37))
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).TotTaxDed = Val(emitems(36))
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))


            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld6II = Val(emitems(34))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PrvEmpAmt = Val(emitems(35))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PrvTaxDed = Val(emitems(37))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).TotTaxDed = Val(emitems(36))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))

                ' This drops the entry appended at the start of the call, so an employee already
                ' holding a salary for the year gets no second one.
                DatasetFVUJson.EmployeesalaryDetailsList.RemoveAt(Dtlcount)
                ' Removing at Dtlcount in both lists drops only this call's entries. Entries from
                ' earlier calls keep their positions, and the two lists stay the same length.
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList.RemoveAt(Dtlcount)
                ' When a salary for this employee and year already exists, Salaryid is returned
                ' empty, the duplicate is logged by name and the result is False.
                Salaryid = ""
                ' The log line uses the name exactly as read from emitems(8), before any quote
                ' doubling or space reduction.
                clsloggerDAL.Clslogger.LogInfo("Salary Details of " & emitems(8) & "  Already Exixts")
                returnvalue = False

            Else
                ' The text-import layout and the add/edit layout differ by one position for
                ' several fields. Gross salary is 11 here and 12 below, the 1b/1c amounts are
                ' 67/68 here and 68/69 below, and the 2018 extras are 75-77 here and 76-78 below.
                ' A field added to one branch needs its own index in the other.
                If IsFVUImportFromTXT = True Then


                    ' Gross salary (fld1a) depends on the year. From 2018 it comes from
                    ' emitems(66) when 66 or 67 carries an amount, otherwise emitems(11) less
                    ' emitems(34); 2017 uses emitems(33); 2007 to 2016 use emitems(12). Example
                    ' for 2019 with 66 and 67 both 0, 11 = 500000 and 34 = 50000: fld1a = 450000.
                    If FileFinYear >= 2018 Then
                        ' Val treats empty text as 0. A record with fields 66 and 67 both empty
                        ' therefore falls to the emitems(11) rule.
                        If Val(emitems(66)) + Val(emitems(67)) > 0 Then
                            ' Only emitems(66) becomes fld1a here. emitems(67) only helps choose
                            ' the branch and is stored separately as fld1b when the record is long
                            ' enough.
                            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1a = Val(emitems(66))
                        Else
                            ' The IIf test on 2013 is always true on this branch, because the year
                            ' is at least 2018. emitems(34) is therefore always subtracted here.
                            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1a = Val(emitems(11)) - IIf(FileFinYear >= 2013, Val(emitems(34)), 0)
                        End If
                    ElseIf FileFinYear >= 2017 Then
                        ' 2017 takes emitems(33) with no deduction. Example: 33 = 480000 gives
                        ' fld1a 480000, whatever emitems(11) holds.
                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1a = Val(emitems(33))
                    ElseIf FileFinYear >= 2007 Then
                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1a = Val(emitems(12))
                    Else
                        ' This branch is reached only before 2007, so the IIf always yields 0 and
                        ' fld1a is emitems(11) alone.
                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1a = Val(emitems(11)) - IIf(FileFinYear >= 2013, Val(emitems(34)), 0)

                    End If
                    ' Records of 67 fields or fewer carry no 1b, 1c or 2 amounts, and those are
                    ' set to 0.
                    If emitems.Length > 67 Then
                        ' IIf evaluates both of its arguments, so emitems(67), emitems(68) and
                        ' emitems(75) are read whatever the year. Only the length check above
                        ' guards those reads.
                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1b = IIf(FileFinYear >= 2018, Val(emitems(67)), 0)

                        ' fld1c reads emitems(68), one position after fld1b. For years before 2018
                        ' both are 0 even when those fields hold amounts.
                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1c = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)

                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld2 = IIf(FileFinYear >= 2018, Val(emitems(75)), 0)
                    Else
                        ' Records too short for the 2018 extras get zeros here, so these three
                        ' fields are never read past the end of the array on this branch.
                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1b = 0
                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1c = 0
                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld2 = 0

                    End If

                    ' fld4b and fld4c are set to 0 on both layouts; no field of the record is read
                    ' for them.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld4b = 0
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld4c = 0
                    ' fld6, fld8, fld10, fld11 and surcharge through fld17 read the same
                    ' positions, 16 to 29, in both layouts. The one-place shift affects only the
                    ' higher positions.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld6 = Val(emitems(16))
                    If FileFinYear >= 2018 Then
                        ' Example for 2019 with 17 = 10000 and 76 = 2500: fld7 = 12500. Shorter
                        ' records and earlier years take emitems(17) alone.
                        If emitems.Length > 67 Then
                            ' From 2018, fld7 adds emitems(76) to emitems(17) when the record has
                            ' more than 67 fields.
                            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld7 = Val(emitems(17)) + Val(emitems(76))
                        Else
                            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld7 = Val(emitems(17))
                        End If
                    Else
                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld7 = Val(emitems(17))
                    End If
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld8 = Val(emitems(18))

                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld10 = Val(emitems(21))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld11 = Val(emitems(22))
                    If FileFinYear >= 2018 Then
                        ' The length test is on the text of emitems(77), not on its amount.
                        ' Example: "50000" has 5 characters, passes, and is subtracted. Text of 36
                        ' or more characters leaves fld12 equal to emitems(23).
                        If emitems.Length > 67 AndAlso emitems(77).Length < 36 Then
                            ' From 2018, fld12 is emitems(23) less emitems(77), but only when that
                            ' field's text is shorter than 36 characters. Example: 200000 - 50000
                            ' = 150000.
                            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld12 = Val(emitems(23)) - Val(emitems(77))
                        Else
                            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld12 = Val(emitems(23))
                        End If
                    Else
                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld12 = Val(emitems(23))
                    End If

                    ' surcharge, Ecess and fld13III read positions 24 to 26 through Val, so a
                    ' blank field stores 0.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).surcharge = Val(emitems(24))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Ecess = Val(emitems(25))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld13III = Val(emitems(26))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld15 = Val(emitems(27))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld16 = Val(emitems(28))
                    ' FLD16EDIT starts equal to fld16.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).FLD16EDIT = Val(emitems(28))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld17 = Val(emitems(29))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Createdby = currentuser
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Createdon = Now
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).LastUpdatedby = currentuser
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).LastUpdatedon = Now
                    ' Any exception while setting SalaryKey is swallowed, and SalaryKey is left as
                    ' it was.
                    Try
                        ' SalaryKey takes the raw text of emitems(38), the same field PanFur is
                        ' reduced from. The two can therefore differ: "YES" is stored whole here
                        ' while PanFur becomes "N".
                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).SalaryKey = emitems(38)
                    Catch ex As Exception

                    End Try

                    ' sd_Fvu_lineno and sd_fvu_sdno keep the raw text of emitems(0) and
                    ' emitems(3). Unlike the amounts, they are not passed through Val.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).sd_Fvu_lineno = emitems(0)
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).sd_fvu_sdno = emitems(3)
                    ' sd_status starts at 0 for each entry filled on either layout.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).sd_status = 0

                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).FVUMode = emitems(4)
                    'variable added for rectification file
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).RecordFlag = "O"
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanUpdateFlag = ""
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanCountUpdate = Val(emitems(31))

                    ' These overwrite the values set near the top. On the text-import path they
                    ' read one position lower: 33, 34, 36 and 35.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld6II = Val(emitems(33))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PrvEmpAmt = Val(emitems(34))
                    ' On the text path TotTaxDed reads 35 and PrvTaxDed reads 36. Example: 35 =
                    ' 9000 and 36 = 1500 give TotTaxDed 9000 and PrvTaxDed 1500.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PrvTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).TotTaxDed = Val(emitems(35))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))


                    ' The revised entry gets the same amounts by the same rules, written out a
                    ' second time. A rule changed for the original entry has to be changed here
                    ' too, or the pair will disagree.
                    If FileFinYear >= 2018 Then
                        If Val(emitems(66)) + Val(emitems(67)) > 0 Then
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1a = Val(emitems(66))
                        Else
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1a = Val(emitems(11)) - IIf(FileFinYear >= 2013, Val(emitems(34)), 0)
                        End If
                    ElseIf FileFinYear >= 2017 Then
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1a = Val(emitems(33))
                    ElseIf FileFinYear >= 2007 Then
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1a = Val(emitems(12))
                    Else
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1a = Val(emitems(11)) - IIf(FileFinYear >= 2013, Val(emitems(34)), 0)
                    End If

                    If emitems.Length > 67 Then
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1b = IIf(FileFinYear >= 2018, Val(emitems(67)), 0)

                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1c = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)

                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld2 = IIf(FileFinYear >= 2018, Val(emitems(75)), 0)

                    Else
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1b = 0
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1c = 0
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld2 = 0


                    End If

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld4b = 0
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld4c = 0
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld6 = Val(emitems(16))

                    If FileFinYear >= 2018 Then
                        If emitems.Length > 67 Then
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld7 = Val(emitems(17)) + Val(emitems(76))
                        Else
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld7 = Val(emitems(17))
                        End If
                    Else
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld7 = Val(emitems(17))
                    End If
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld8 = Val(emitems(18))

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld10 = Val(emitems(21))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld11 = Val(emitems(22))
                    If FileFinYear >= 2018 Then
                        If emitems.Length > 67 AndAlso emitems(77).Length < 36 Then
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld12 = Val(emitems(23)) - Val(emitems(77))
                        Else
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld12 = Val(emitems(23))
                        End If
                    Else
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld12 = Val(emitems(23))

                    End If

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).surcharge = Val(emitems(24))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Ecess = Val(emitems(25))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld13III = Val(emitems(26))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld15 = Val(emitems(27))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld16 = Val(emitems(28))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).FLD16EDIT = Val(emitems(28))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld17 = Val(emitems(29))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Createdby = currentuser
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Createdon = Now
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).LastUpdatedby = currentuser
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).LastUpdatedon = Now
                    Try
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).SalaryKey = emitems(38)
                    Catch ex As Exception

                    End Try

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).sd_Fvu_lineno = emitems(0)
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).sd_fvu_sdno = emitems(3)
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).sd_status = 0
                    'variable added for rectification file
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).RecordFlag = "O"
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanUpdateFlag = ""
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanCountUpdate = Val(emitems(31))


                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).FVUMode = emitems(4)

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanNoRv = emitems(6)


                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld6II = Val(emitems(33))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PrvEmpAmt = Val(emitems(34))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PrvTaxDed = Val(emitems(36))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).TotTaxDed = Val(emitems(35))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))

                    ' The sub-record readers run after the salary fields are set and receive the
                    ' caller's Salaryid. Landlord and lender data start in 2016, superannuation in
                    ' 2013.
                    If FileFinYear >= 2016 Then
                        ' These readers are given emitems, Orgid and the caller's Salaryid;
                        ' Dtlcount is not passed on. They run before the 2018 block below sets
                        ' HPIncome and the 192(2B) amount.
                        getLandLordData(emitems, Orgid, Salaryid)
                        getLenderData(emitems, Orgid, Salaryid)
                    End If
                    If FileFinYear >= 2013 Then
                        ' On the text path superannuation is read for 2013 onward with no check of
                        ' the record length. The add/edit path, by contrast, needs at least 58
                        ' fields.
                        getSuperAnnuationData(emitems, Orgid, Salaryid)
                    End If

                    If FileFinYear >= 2018 Then
                        ' Exempt allowances, house-property income, the 192(2B) amount and
                        ' Rebate87A are read only from 2018, for records longer than 67 fields
                        ' whose emitems(77) is under 20 characters. Rebate87A keeps the raw text.
                        If emitems.Length > 67 AndAlso emitems(77).Length < 20 Then
                            ' HPIncome reads emitems(17), the first term of fld7's sum.
                            ' OtherSource1922B reads emitems(76), the amount fld7 adds to it.
                            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).HPIncome = Val(emitems(17))
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).HPIncome = Val(emitems(17))
                            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).OtherSource1922B = Val(emitems(76))
                            ' Rebate87A uses emitems(77), whose text length also decides fld12.
                            ' Text of 20 to 35 characters is still subtracted for fld12, while
                            ' this block is skipped.
                            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Rebate87A = emitems(77)
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).OtherSource1922B = Val(emitems(76))
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Rebate87A = emitems(77)
                            ' getExemptAllowanceData is called only inside this length test.
                            ' Records that fail it are never passed to that reader.
                            getExemptAllowanceData(emitems, Orgid, Salaryid)
                        End If
                    End If
                Else

            'AddEdit Fvu Data
            If FileFinYear >= 2018 Then
                ' In the add/edit layout the branch test uses 68 and 69, one position after the
                ' text layout's 66 and 67.
                If Val(emitems(68)) + Val(emitems(69)) > 0 Then
                    ' In add/edit mode from 2018, fld1a is emitems(12) less emitems(35), 68 and 69
                    ' together. Example: 600000 - (50000 + 40000 + 10000) = 500000. When 68 and 69
                    ' are both 0 it is 600000 - 50000 = 550000.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1a = Val(emitems(12)) - (Val(emitems(35)) + Val(emitems(68)) + Val(emitems(69)))
                Else
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1a = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
                End If
            Else
                ' Before 2013 the IIf yields 0, so fld1a is emitems(12) unchanged.
                DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1a = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
            End If

            ' This is the same length test as in the text layout. Here fld1b, fld1c and fld2 read
            ' 68, 69 and 76.
            If emitems.Length > 67 Then
                ' As in the text layout, IIf reads these positions in every year and keeps them
                ' only from 2018 onward.
                DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1b = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)

                DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1c = IIf(FileFinYear >= 2018, Val(emitems(69)), 0)

                DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld2 = IIf(FileFinYear >= 2018, Val(emitems(76)), 0)

            Else
                DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1b = 0
                DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld1c = 0
                DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld2 = 0

            End If

            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld4b = 0
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld4c = 0
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld6 = Val(emitems(16))

            If FileFinYear >= 2018 Then
                If emitems.Length > 67 Then
                    ' fld7 adds emitems(77) here, not 76. Example: 17 = 10000 and 77 = 2500 give
                    ' fld7 12500.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld7 = Val(emitems(17)) + Val(emitems(77))
                Else
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld7 = Val(emitems(17))
                End If
            Else
                DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld7 = Val(emitems(17))
            End If
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld8 = Val(emitems(18))

                    ' fld10 and fld11 read 21 and 22, as in the text layout. Positions 19 and 20
                    ' are not read anywhere in this method.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld10 = Val(emitems(21))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld11 = Val(emitems(22))
            If FileFinYear >= 2018 Then
                If emitems.Length > 67 AndAlso emitems(78).Length < 36 Then
                    ' fld12 subtracts emitems(78), the add/edit counterpart of the text layout's
                    ' 77. Example: 23 = 300000 and 78 = 50000 give 250000.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld12 = Val(emitems(23)) - Val(emitems(78))
                Else
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld12 = Val(emitems(23))
                End If
            Else
                DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld12 = Val(emitems(23))
            End If

                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).surcharge = Val(emitems(24))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Ecess = Val(emitems(25))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld13III = Val(emitems(26))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld15 = Val(emitems(27))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld16 = Val(emitems(28))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).FLD16EDIT = Val(emitems(28))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld17 = Val(emitems(29))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Createdby = currentuser
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Createdon = Now
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).LastUpdatedby = currentuser
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).LastUpdatedon = Now
                    Try
                        DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).SalaryKey = emitems(38)
                    Catch ex As Exception

                    End Try

                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).sd_Fvu_lineno = emitems(0)
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).sd_fvu_sdno = emitems(3)
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).sd_status = 0

                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).FVUMode = emitems(4)
                    'added for rectification file
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).RecordFlag = "O"
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanUpdateFlag = ""
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanCountUpdate = Val(emitems(31))

                    ' The revised entry is filled with the add/edit rules a second time. Both
                    ' copies of each rule must be kept in step.
                    If FileFinYear >= 2018 Then
                        If Val(emitems(68)) + Val(emitems(69)) > 0 Then
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1a = Val(emitems(12)) - (Val(emitems(35)) + Val(emitems(68)) + Val(emitems(69)))
                        Else
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1a = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
                        End If
                    Else
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1a = Val(emitems(12)) - IIf(FileFinYear >= 2013, Val(emitems(35)), 0)
                    End If
                    If emitems.Length > 67 Then
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1b = IIf(FileFinYear >= 2018, Val(emitems(68)), 0)

                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1c = IIf(FileFinYear >= 2018, Val(emitems(69)), 0)

                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld2 = IIf(FileFinYear >= 2018, Val(emitems(76)), 0)
                    Else
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1b = 0
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld1c = 0
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld2 = 0

                    End If

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld4b = 0
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld4c = 0
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld6 = Val(emitems(16))

                    If FileFinYear >= 2018 Then
                        If emitems.Length > 67 Then
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld7 = Val(emitems(17)) + Val(emitems(77))
                        Else
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld7 = Val(emitems(17))
                        End If
                    Else
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld7 = Val(emitems(17))
                    End If
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld8 = Val(emitems(18))

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld10 = Val(emitems(21))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld11 = Val(emitems(22))
                    If FileFinYear >= 2018 Then
                        If emitems.Length > 67 AndAlso emitems(78).Length < 36 Then
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld12 = Val(emitems(23)) - Val(emitems(78))
                        Else
                            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld12 = Val(emitems(23))
                        End If

                    Else
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld12 = Val(emitems(23))

                    End If


                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).surcharge = Val(emitems(24))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Ecess = Val(emitems(25))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld13III = Val(emitems(26))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld15 = Val(emitems(27))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld16 = Val(emitems(28))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).FLD16EDIT = Val(emitems(28))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld17 = Val(emitems(29))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Createdby = currentuser
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Createdon = Now
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).LastUpdatedby = currentuser
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).LastUpdatedon = Now
                    Try
                        DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).SalaryKey = emitems(38)
                    Catch ex As Exception

                    End Try

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).sd_Fvu_lineno = emitems(0)
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).sd_fvu_sdno = emitems(3)
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).sd_status = 0
                    'added for rectification file
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).RecordFlag = "O"
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanUpdateFlag = ""
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanCountUpdate = Val(emitems(31))

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).FVUMode = emitems(4)

                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanNoRv = emitems(6)


            ' These overwrite with the unshifted positions, the same as near the top. The add/edit
            ' layout therefore ends with fld6II at 34, PrvEmpAmt at 35, TotTaxDed at 36 and
            ' PrvTaxDed at 37.
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).fld6II = Val(emitems(34))
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PrvEmpAmt = Val(emitems(35))
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PrvTaxDed = Val(emitems(37))
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).TotTaxDed = Val(emitems(36))
            DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))


            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).fld6II = Val(emitems(34))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PrvEmpAmt = Val(emitems(35))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PrvTaxDed = Val(emitems(37))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).TotTaxDed = Val(emitems(36))
            DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).PanFur = IIf(emitems(38).ToString.Trim.Length > 1, "N", emitems(38))

                    ' In add/edit mode, landlord and lender data are read for 2016 onward with no
                    ' check of the record length.
                    If FileFinYear >= 2016 Then
                        getLandLordData(emitems, Orgid, Salaryid)
                        getLenderData(emitems, Orgid, Salaryid)
                    End If
            ' In add/edit mode superannuation is read only when the record has at least 58 fields.
            If FileFinYear >= 2013 And emitems.Length >= 58 Then
                ' Example: a 2014 record with 57 fields skips superannuation, while the same
                ' record with 58 fields reads it.
                getSuperAnnuationData(emitems, Orgid, Salaryid)
            End If
            If FileFinYear >= 2018 Then
                ' The add/edit layout gates on emitems(78) where the text layout gates on
                ' emitems(77), following the one-position shift.
                If emitems.Length > 67 AndAlso emitems(78).ToString.Length < 20 Then
                    ' HPIncome still reads emitems(17) here, while OtherSource1922B and Rebate87A
                    ' move to 77 and 78.
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).HPIncome = Val(emitems(17))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).HPIncome = Val(emitems(17))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).OtherSource1922B = Val(emitems(77))
                    DatasetFVUJson.EmployeesalaryDetailsList(Dtlcount).Rebate87A = emitems(78)
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).OtherSource1922B = Val(emitems(77))
                    DatasetFVUJson.EmployeeSalaryDetailsRevisedList(Dtlcount).Rebate87A = emitems(78)
                    ' As on the text path, exempt allowances are read only after both salary
                    ' entries are fully set.
                    getExemptAllowanceData(emitems, Orgid, Salaryid)
                End If
            End If
                End If

                ' True is returned only after the new salary entries have been filled in.
                returnvalue = True

            End If
        Catch ex As Exception
            ' Any exception is passed to getErrorMsg and the function returns False. Entries
            ' already appended to the lists are not removed.
            getErrorMsg(ex)
        End Try
Finish:
        ' False comes back both for a duplicate, where Salaryid has been cleared, and for an
        ' exception, where Salaryid is usually left as passed in. Callers need both values to tell
        ' the cases apart.
        Return returnvalue
    End Function

End Class

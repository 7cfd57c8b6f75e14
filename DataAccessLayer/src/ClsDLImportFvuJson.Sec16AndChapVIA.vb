' Copies Section 16 and Chapter VI-A deduction values from one split import record into the shared
' DatasetFVUJson lists. Position 5 of the record holds the section code and positions 6 to 8 hold
' amounts, all read through Val, so blank or non-numeric text becomes 0. The Section 16 methods
' write into the last salary detail row already in the lists, so a salary row must be added before
' they run. The Chapter VI-A method appends a new row of its own to both the original and the
' revised deduction lists. IsFVUImportFromTXT and FileFinYear, set elsewhere in the class, choose
' which amount columns are read and how a code is labelled; every method returns True on success
' and otherwise passes the exception to getErrorMsg and returns False.
Imports Newtonsoft.Json.Linq
Imports System.Xml.Serialization
Imports GenricClass
Imports System.Math
Imports Newtonsoft.Json
Partial Public Class ClsDLImportFvuJson

    ''' <summary>
    ''' Puts one Section 16 amount onto the newest salary row in both the original and the revised
    ''' list, so the two rows stay equal for a record read once. Orgid and salaryid are accepted but
    ''' are not read here.
    ''' </summary>
    Public Function getSec16Data(ByVal emitems() As String, Orgid As String, salaryid As String) As Boolean
        Try
            Dim intcnt6 As Integer
            getSec16Data = False
            ' The same index is used for the revised list, so both lists must hold the same number
            ' of rows for this position to point at matching rows. With an empty list the index is
            ' -1, Item throws, and the method returns False.
            intcnt6 = DatasetFVUJson.EmployeesalaryDetailsList.Count - 1

            ' The code is compared as given, with no case change, so "16(IA)" or any unknown code
            ' fails both tests and falls through to the fld4c branch.
            If emitems(5) = "16(ia)" Then
                ' 16(ia) overwrites the field rather than adding to it, so if a record repeats
                ' this code, only the last one counts.
                DatasetFVUJson.EmployeesalaryDetailsList.Item(intcnt6).fld337A = Val(emitems(6))
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Item(intcnt6).fld337A = Val(emitems(6))
            ElseIf emitems(5) = "16(ii)" Then
                ' 16(ii) adds to the running total. For example, an existing fld4b of 2500 and an
                ' item of "1500" give 4000, and an empty existing value reads as 0. Val stops at
                ' the first character it cannot parse, so "1,500" adds only 1.
                DatasetFVUJson.EmployeesalaryDetailsList.Item(intcnt6).fld4b = Val(Convert.ToString(DatasetFVUJson.EmployeesalaryDetailsList.Item(intcnt6).fld4b)) + Val(emitems(6))
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Item(intcnt6).fld4b = Val(Convert.ToString(DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Item(intcnt6).fld4b)) + Val(emitems(6))
            Else
                ' Every code other than 16(ia) and 16(ii) is added into fld4c in the same way as
                ' fld4b above.
                DatasetFVUJson.EmployeesalaryDetailsList.Item(intcnt6).fld4c = Val(Convert.ToString(DatasetFVUJson.EmployeesalaryDetailsList.Item(intcnt6).fld4c)) + Val(emitems(6))
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Item(intcnt6).fld4c = Val(Convert.ToString(DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Item(intcnt6).fld4c)) + Val(emitems(6))
            End If
            getSec16Data = True
        Catch ex As Exception
            ' Errors are reported rather than rethrown, so the caller sees only the False result,
            ' and any field already written before the failure stays changed.
            getErrorMsg(ex)
        End Try
    End Function

    ''' <summary>
    ''' Same as getSec16Data, but writes only to the newest revised salary row and leaves the
    ''' original list untouched.
    ''' </summary>
    Public Function getSec16DataRevised(ByVal emitems() As String, Orgid As String, salaryid As String) As Boolean
        Try
            Dim intcnt6 As Integer
            getSec16DataRevised = False

            ' The index comes from the revised list itself, so it does not depend on the original
            ' list's length. It still requires at least one revised row.
            intcnt6 = DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Count - 1

            If emitems(5) = "16(ia)" Then
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Item(intcnt6).fld337A = Val(emitems(6))
            ElseIf emitems(5) = "16(ii)" Then
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Item(intcnt6).fld4b = Val(Convert.ToString(DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Item(intcnt6).fld4b)) + Val(emitems(6))
            Else
                DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Item(intcnt6).fld4c = Val(Convert.ToString(DatasetFVUJson.EmployeeSalaryDetailsRevisedList.Item(intcnt6).fld4c)) + Val(emitems(6))
            End If
            getSec16DataRevised = True
        Catch ex As Exception
            getErrorMsg(ex)
        End Try
    End Function

    ''' <summary>
    ''' Appends exactly one row to the original Chapter VI-A list and one to the revised list. Each
    ''' row holds three amounts picked by import source and record length, plus a Section and
    ''' Description mapped from the code in emitems(5). EmpCatgID affects only the 80TTA text.
    ''' </summary>
    Public Function getChapVIAData(ByVal emitems() As String, Orgid As String, salaryid As String, EmpCatgID As String) As Boolean
        Try
            Dim intcnt7 As Integer
            ' The code is upper-cased once, and every later mapping test compares against this
            ' value.
            Dim strSection As String = UCase(emitems(5))
            getChapVIAData = False
            ' Both lists are created on first use, so the first call on a fresh dataset still has
            ' a list to append to.
            If DatasetFVUJson.EmployeeChapVIADetailsList Is Nothing Then
                DatasetFVUJson.EmployeeChapVIADetailsList = New List(Of etdsFvuDataSet.EmployeeChapVIADetails)
            End If
            ' The new row gets a GUID here and then a second, different GUID below, so the stored
            ' Rowid is the second one.
            DatasetFVUJson.EmployeeChapVIADetailsList.Add(New etdsFvuDataSet.EmployeeChapVIADetails() With {.Rowid = Guid.NewGuid().ToString()})

            intcnt7 = DatasetFVUJson.EmployeeChapVIADetailsList.Count - 1
            DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Orgid = Orgid
            DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Salaryid = salaryid
            DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Rowid = Guid.NewGuid().ToString
            ' For a TXT import, all three amounts come from emitems(6) whatever the length or
            ' section, because both Select Case branches assign the same value.
            If IsFVUImportFromTXT = True Then
                If emitems.Length >= 9 Then
                    DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).GrossAmt = Val(emitems(6))
                    DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).DeductibleAmt = Val(emitems(6))
                    Select Case emitems(5).ToString().ToUpper()
                        Case "80C", "80CCC", "80CCD(1)", "80CCD(1B)", "80CCD(2)", "80D", "80E"
                            DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).QualifyingAmt = Val(emitems(6))
                        Case Else
                            DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).QualifyingAmt = Val(emitems(6))
                    End Select
                Else
                    DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).GrossAmt = Val(emitems(6))
                    DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).DeductibleAmt = Val(emitems(6))
                    DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).QualifyingAmt = Val(emitems(6))
                End If
            Else
                ' For a non-TXT import with at least 9 items, the gross amount is item 7 and the
                ' deductible amount is item 6. The qualifying amount is item 6 for the listed
                ' codes and item 8 for all others. For example, {…,"80G","5000","10000","7000"}
                ' gives 10000 gross, 5000 deductible and 7000 qualifying. The same values with 80C
                ' would give 5000 qualifying.
                If emitems.Length >= 9 Then
                    DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).GrossAmt = Val(emitems(7))
                    DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).DeductibleAmt = Val(emitems(6))
                    Select Case emitems(5).ToString().ToUpper()
                        Case "80C", "80CCC", "80CCD(1)", "80CCD(1B)", "80CCD(2)", "80D", "80E"
                            DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).QualifyingAmt = Val(emitems(6))
                        Case Else
                            DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).QualifyingAmt = Val(emitems(8))
                    End Select
                Else
                    ' With fewer than 9 items, only item 6 is read, so the row stays within the
                    ' array as long as it has at least 7 entries. A shorter array makes this line
                    ' throw, and the method returns False.
                    DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).GrossAmt = Val(emitems(6))
                    DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).DeductibleAmt = Val(emitems(6))
                    DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).QualifyingAmt = Val(emitems(6))
                End If
            End If
            ' Two spaces is the default text. It remains only for the codes that set no
            ' Description below: 80CCE, 80C, 80CCC and 80CCD(1).
            DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = "  "

            ' 80CCE is stored under the 80C section. 80C, 80CCC and 80CCD(1) keep their own
            ' section names, and every other code is grouped under Others with its section named
            ' in Description.
            If strSection = "80CCE" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "80C"
            ElseIf strSection = "80CCG" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = "Deduction under section 80CCG"
            ElseIf strSection = "80C" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "80C"
            ElseIf strSection = "80CCC" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "80CCC"
            ElseIf strSection = "80CCD(1)" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "80CCD(1)"
            ElseIf strSection = "80CCD(1B)" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = "Deduction under section 80CCD(1B)"
            ElseIf strSection = "80CCD(2)" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = "Any other including 80CCD(2) [Employer's cont. to NPS]"
            ElseIf strSection = "80D" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = "Deduction under section 80D"
            ElseIf strSection = "80E" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = "Deduction under section 80E"
            ElseIf strSection = "80G" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = "Deduction under section 80G"
            ElseIf strSection = "80TTA" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "Others"
                ' For 80TTA, an EmpCatgID of S or O gets the 80TTB text, and any other category
                ' keeps the 80TTA text.
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = IIf(EmpCatgID = "S" Or EmpCatgID = "O", "Deduction under section 80TTB", "Deduction under section 80TTA")
            ElseIf strSection = "80CCH" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = "Deduction under section 80CCH (Agnipath Scheme)"

            Else
                ' Every code not matched above lands here, including OTHERS and 80CCH(1), so their
                ' final text depends on the year checks that follow. These comparisons use the
                ' upper-cased code, like the Select Case, so a lower-case 80c is matched as
                ' 80C.
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = "Deduction under section 80GGC"
            End If

            ' Year rules apply only to the upper-cased code OTHERS, which the chain above has
            ' already set to 80GGC. Up to 2017 it becomes 80D, from 2023 it becomes 80CCH, and
            ' from 2018 to 2022 it stays 80GGC. The revised row follows only the rule up to 2017.
            If FileFinYear <= 2017 And strSection = "OTHERS" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = "Deduction under section 80D"
            End If

            If FileFinYear >= 2023 And strSection = "OTHERS" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = "Deduction under section 80CCH (Agnipath Scheme)"
            End If
            ' Before 2023, 80CCH(1) keeps the 80GGC text set above.
            If FileFinYear >= 2023 And strSection = "80CCH(1)" Then
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).Description = "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"
            End If
            ' The flag is set only after all the year rules, so every successful original row ends
            ' with RecordFlag O.
            DatasetFVUJson.EmployeeChapVIADetailsList.Item(intcnt7).RecordFlag = "O"
            ' A failure before this point leaves the original row in its list with no revised
            ' partner, so the two lists can differ in length after an error.
            If DatasetFVUJson.EmployeeChapVIADetailsRevisedList Is Nothing Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList = New List(Of etdsFvuDataSet.EmployeeChapVIADetailsRevised)
            End If
            DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Add(New etdsFvuDataSet.EmployeeChapVIADetailsRevised() With {.Rowid = Guid.NewGuid().ToString()})
            ' From here on, intcnt7 points at the new revised row, not the original row filled
            ' above.
            intcnt7 = DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Count - 1
            DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Orgid = Orgid
            DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Salaryid = salaryid
            DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Rowid = Guid.NewGuid().ToString
            ' The amounts for the revised row are chosen by exactly the same rules as for the
            ' original row, so for the same record both rows hold the same three amounts.
            If IsFVUImportFromTXT = True Then
                If emitems.Length >= 9 Then
                    DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).GrossAmt = Val(emitems(6))
                    DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).DeductibleAmt = Val(emitems(6))
                    Select Case emitems(5).ToString().ToUpper()
                        Case "80C", "80CCC", "80CCD(1)", "80CCD(1B)", "80CCD(2)", "80D", "80E"
                            DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).QualifyingAmt = Val(emitems(6))
                        Case Else
                            DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).QualifyingAmt = Val(emitems(6))
                    End Select
                Else
                    DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).GrossAmt = Val(emitems(6))
                    DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).DeductibleAmt = Val(emitems(6))
                    DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).QualifyingAmt = Val(emitems(6))
                End If
            Else
                If emitems.Length >= 9 Then
                    DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).GrossAmt = Val(emitems(7))
                    DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).DeductibleAmt = Val(emitems(6))
                    Select Case emitems(5).ToString().ToUpper()
                        Case "80C", "80CCC", "80CCD(1)", "80CCD(1B)", "80CCD(2)", "80D", "80E"
                            DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).QualifyingAmt = Val(emitems(6))
                        Case Else
                            DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).QualifyingAmt = Val(emitems(8))
                    End Select
                Else
                    DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).GrossAmt = Val(emitems(6))
                    DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).DeductibleAmt = Val(emitems(6))
                    DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).QualifyingAmt = Val(emitems(6))
                End If
            End If
            ' As for the original row, the two-space default survives only for 80CCE, 80C, 80CCC
            ' and 80CCD(1).
            DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Description = "  "

            ' The mapping matches the original row except for the 80CCH(1) branch and the absent
            ' 2023 rule.
            If strSection = "80CCE" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "80C"
            ElseIf strSection = "80CCG" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Description = "Deduction under section 80CCG"
            ElseIf strSection = "80C" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "80C"
            ElseIf strSection = "80CCC" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "80CCC"
            ElseIf strSection = "80CCD(1)" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "80CCD(1)"
            ElseIf strSection = "80CCD(1B)" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Description = "Deduction under section 80CCD(1B)"
            ElseIf strSection = "80CCD(2)" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Description = "Any other including 80CCD(2) [Employer's cont. to NPS]"
            ElseIf strSection = "80D" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Description = "Deduction under section 80D"
            ElseIf strSection = "80E" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Description = "Deduction under section 80E"
            ElseIf strSection = "80G" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Description = "Deduction under section 80G"
            ElseIf strSection = "80TTA" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "Others"
                ' The same category test as for the original row picks between the 80TTB and 80TTA
                ' text.
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Description = IIf(EmpCatgID = "S" Or EmpCatgID = "O", "Deduction under section 80TTB", "Deduction under section 80TTA")
            ElseIf strSection = "80CCH" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Description = "Deduction under section 80CCH (Agnipath Scheme)"
            ElseIf strSection = "80CCH(1)" Then
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "Others"
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Description = "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"
            Else
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Section = "Others"
                ' The year test is folded into this fallback. OTHERS up to 2017 reads 80D, and
                ' every other unmatched code, including OTHERS from 2018 on, reads 80GGC.
                DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).Description = IIf(FileFinYear <= 2017 And strSection = "OTHERS", "Deduction under section 80D", "Deduction under section 80GGC")
            End If

            ' RecordFlag O is set last, and True is returned only once both rows have been fully
            ' written.
            DatasetFVUJson.EmployeeChapVIADetailsRevisedList.Item(intcnt7).RecordFlag = "O"
            getChapVIAData = True
        Catch ex As Exception
            ' The exception is reported, not rethrown. Rows already appended before the failure
            ' stay in the lists.
            getErrorMsg(ex)
        End Try
    End Function
End Class

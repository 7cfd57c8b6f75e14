' Maps one already-split input record of a Chapter VI-A deduction onto the shared DatasetFVU. It
' appends one row to EmployeeChapVIADetails and a matching row to EmployeeChapVIADetailsRevised.
' Field 5 holds the section code, and fields 6 to 8 hold amounts; which field feeds which amount
' depends on the class-level IsFVUImportFromTXT flag and on how many fields the record has. The
' section code decides the stored Section and Description, with FileFinYear and the employee
' category changing a few cases. Both rows carry identical values apart from their Rowid, and
' errors are logged rather than thrown, so the Boolean result is the caller's only signal of
' failure.
Imports System.Data
Imports System.Data.OleDb
Imports GenricClass.clsExportExcel.DataType
Imports GenricClass
Imports System.ComponentModel
Imports Newtonsoft.Json

Partial Public Class ClsDLImportFvu


    ''' <summary>
    ''' Fills one row in each table from emitems, copying Orgid and salaryid into both. EmpCatgID
    ''' only affects the 80TTA wording. The method returns True once both rows are complete and
    ''' False if anything throws along the way.
    ''' </summary>
    Public Function getChapVIAData(ByVal emitems() As String, Orgid As String, salaryid As String, EmpCatgID As String) As Boolean
        Try
            ' Upper-casing the section code in place makes every later comparison
            ' case-insensitive, so "80ccd(1b)" matches "80CCD(1B)". Because arrays are reference
            ' types, the caller's array sees this change too. With fewer than six fields this line
            ' throws and the method returns False.
            emitems(5) = UCase(emitems(5))
            Dim IsDetailsSucess As Boolean = False
            ModCommon.AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeChapVIADetails"), "Rowid")
            ' The row just appended is read back as the last row of the table, and every following
            ' assignment targets that index.
            Dim RowIdx As Int32 = DatasetFVU.Tables("EmployeeChapVIADetails").Rows.Count - 1
            DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Orgid") = Orgid
            DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Salaryid") = salaryid
            ' Each row gets its own fresh GUID string, so the details row and the revised row
            ' never share a Rowid.
            DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Rowid") = System.Guid.NewGuid.ToString
            ' In TXT mode every amount comes from field 6, whatever the field count or section, so
            ' Gross, Deductible and Qualifying always end up equal in this branch.
            If IsFVUImportFromTXT = True Then
                ' More than eight fields means indices 7 and 8 exist and can be read.
                If emitems.Length > 8 Then
                    ' Val reads only the leading number and yields 0 for blank or non-numeric
                    ' text, so "1500.50Rs" becomes 1500.5 and an empty field becomes 0.
                    DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("GrossAmt") = Val(emitems(6))
                    DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("DeductibleAmt") = Val(emitems(6))
                    Select Case emitems(5).ToString.ToUpper
                        Case "80C", "80CCC", "80CCD(1)", "80CCD(1B)", "80CCD(2)", "80D", "80E", "80CCH", "80CCH(1)"
                            DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("QualifyingAmt") = Val(emitems(6))
                        Case Else
                            DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("QualifyingAmt") = Val(emitems(6))
                    End Select
                Else
                    ' A short record still needs at least seven fields, because index 6 is read;
                    ' with fewer, this throws and the catch block returns False.
                    DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("GrossAmt") = Val(emitems(6))
                    DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("DeductibleAmt") = Val(emitems(6))
                    DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("QualifyingAmt") = Val(emitems(6))
                End If
            Else
                If emitems.Length > 8 Then
                    ' Outside TXT mode, a long record takes Gross from field 7 and Deductible from
                    ' field 6.
                    DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("GrossAmt") = Val(emitems(7))
                    DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("DeductibleAmt") = Val(emitems(6))
                    ' For the listed sections the qualifying amount is field 6, otherwise field 8.
                    ' Example: fields 6, 7 and 8 of 50000, 60000 and 25000 give Gross 60000,
                    ' Deductible 50000, and Qualifying 50000 for 80C but 25000 for 80G.
                    Select Case emitems(5).ToString.ToUpper
                        Case "80C", "80CCC", "80CCD(1)", "80CCD(1B)", "80CCD(2)", "80D", "80E", "80CCH", "80CCH(1)"
                            DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("QualifyingAmt") = Val(emitems(6))
                        Case Else
                            DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("QualifyingAmt") = Val(emitems(8))
                    End Select
                Else
                    DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("GrossAmt") = Val(emitems(6))
                    DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("DeductibleAmt") = Val(emitems(6))
                    DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("QualifyingAmt") = Val(emitems(6))
                End If
            End If
            ' Two spaces is the Description kept by sections stored under their own code (80C,
            ' 80CCC, 80CCD(1)) and by 80CCE, which is filed under Section 80C.
            DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Description") = "  "
            ' Each recognised code maps to a Section of either its own code, 80C or "Others".
            ' Codes mapped to "Others" also get a Description naming the real section.
            If emitems(5) = "80CCE" Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "80C"
            ElseIf emitems(5) = "80CCG" Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Description") = "Deduction under section 80CCG"
            ElseIf emitems(5) = "80C" Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "80C"
            ElseIf emitems(5) = "80CCC" Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "80CCC"
            ElseIf emitems(5) = "80CCD(1)" Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "80CCD(1)"
            ElseIf (emitems(5) = "80CCD(1B)") Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Description") = "Deduction under section 80CCD(1B)"
            ElseIf (emitems(5) = "80CCD(2)") Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Description") = "Any other including 80CCD(2) [Employer's cont. to NPS]"
            ElseIf emitems(5) = "80D" Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Description") = "Deduction under section 80D"
            ElseIf emitems(5) = "80E" Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Description") = "Deduction under section 80E"
            ElseIf emitems(5) = "80G" Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Description") = "Deduction under section 80G"
            ElseIf emitems(5) = "80TTA" Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "Others"
                ' Employee categories S and O get the 80TTB wording even though the input code is
                ' 80TTA. Any other category, including an empty one, gets the 80TTA wording.
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Description") = IIf(EmpCatgID = "S" Or EmpCatgID = "O", "Deduction under section 80TTB", "Deduction under section 80TTA")
            ElseIf emitems(5) = "80CCH" Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Description") = "Deduction under section 80CCH (Agnipath Scheme)"
            ElseIf emitems(5) = "80CCH(1)" Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Description") = "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"
            Else
                ' Any unrecognised code, including OTHERS, lands here with Section "Others" and
                ' the 80GGC wording.
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Description") = "Deduction under section 80GGC"
            End If
            ' For files of financial year 2017 or earlier, an OTHERS code is re-described as 80D,
            ' overwriting the 80GGC text set just above. For later years OTHERS keeps 80GGC.
            If FileFinYear <= 2017 And emitems(5) = "OTHERS" Then
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("Description") = "Deduction under section 80D"
            End If

            DatasetFVU.Tables("EmployeeChapVIADetails").Rows(RowIdx)("RecordFlag") = "O"

            ' The revised table gets a second row built by the same rules with its own Rowid. A
            ' change to amount or section handling has to be made in both blocks to keep the two
            ' rows identical.
            ModCommon.AddRowWithPrimaryKey(DatasetFVU.Tables("EmployeeChapVIADetailsRevised"), "Rowid")
            RowIdx = DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows.Count - 1
            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Orgid") = Orgid
            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Salaryid") = salaryid
            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Rowid") = System.Guid.NewGuid.ToString

            ' Same field selection as for the first row: TXT mode uses field 6 throughout, and
            ' otherwise long records use fields 7 and 8 as above.
            If IsFVUImportFromTXT = True Then
                If emitems.Length > 8 Then
                    DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("GrossAmt") = Val(emitems(6))
                    DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("DeductibleAmt") = Val(emitems(6))
                    Select Case emitems(5).ToString.ToUpper
                        Case "80C", "80CCC", "80CCD(1)", "80CCD(1B)", "80CCD(2)", "80D", "80E", "80CCH", "80CCH(1)"
                            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("QualifyingAmt") = Val(emitems(6))
                        Case Else
                            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("QualifyingAmt") = Val(emitems(6))
                    End Select
                Else
                    DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("GrossAmt") = Val(emitems(6))
                    DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("DeductibleAmt") = Val(emitems(6))
                    DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("QualifyingAmt") = Val(emitems(6))
                End If
            Else
                If emitems.Length > 8 Then
                    DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("GrossAmt") = Val(emitems(7))
                    DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("DeductibleAmt") = Val(emitems(6))
                    Select Case emitems(5).ToString.ToUpper
                        Case "80C", "80CCC", "80CCD(1)", "80CCD(1B)", "80CCD(2)", "80D", "80E", "80CCH", "80CCH(1)"
                            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("QualifyingAmt") = Val(emitems(6))
                        Case Else
                            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("QualifyingAmt") = Val(emitems(8))
                    End Select
                Else
                    DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("GrossAmt") = Val(emitems(6))
                    DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("DeductibleAmt") = Val(emitems(6))
                    DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("QualifyingAmt") = Val(emitems(6))
                End If
            End If
            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Description") = "  "
            If emitems(5) = "80CCE" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "80C"
            ElseIf emitems(5) = "80CCG" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Description") = "Deduction under section 80CCG"
            ElseIf emitems(5) = "80C" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "80C"
            ElseIf emitems(5) = "80CCC" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "80CCC"
            ElseIf emitems(5) = "80CCD(1)" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "80CCD(1)"
            ElseIf (emitems(5) = "80CCD(1B)") Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Description") = "Deduction under section 80CCD(1B)"
            ElseIf (emitems(5) = "80CCD(2)") Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Description") = "Any other including 80CCD(2) [Employer's cont. to NPS]"
            ElseIf emitems(5) = "80D" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Description") = "Deduction under section 80D"
            ElseIf emitems(5) = "80E" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Description") = "Deduction under section 80E"
            ElseIf emitems(5) = "80G" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Description") = "Deduction under section 80G"
            ElseIf emitems(5) = "80TTA" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Description") = IIf(EmpCatgID = "S" Or EmpCatgID = "O", "Deduction under section 80TTB", "Deduction under section 80TTA")
            ElseIf emitems(5) = "80CCH" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Description") = "Deduction under section 80CCH (Agnipath Scheme)"
            ElseIf emitems(5) = "80CCH(1)" Then
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "Others"
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Description") = "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"
            Else
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Section") = "Others"
                ' The pre-2018 OTHERS rule is folded into the default branch here, giving the same
                ' Section and Description as the separate check applied to the first table's row.
                DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("Description") = IIf(FileFinYear <= 2017 And emitems(5) = "OTHERS", "Deduction under section 80D", "Deduction under section 80GGC")
            End If

            DatasetFVU.Tables("EmployeeChapVIADetailsRevised").Rows(RowIdx)("RecordFlag") = "O"
            ' This point is reached only when both rows have been filled, so True is returned
            ' through the function-name assignment.
            IsDetailsSucess = True
            getChapVIAData = IsDetailsSucess
        Catch ex As Exception
            ' On any exception the error is logged and the function returns Boolean's default of
            ' False. Rows appended before the failure remain in DatasetFVU with whatever columns
            ' were already set.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
End Class

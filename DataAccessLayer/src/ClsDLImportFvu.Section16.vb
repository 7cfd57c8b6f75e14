' Applies one parsed section-16 deduction line to the newest row of the salary and pension tables
' in the shared DatasetFVU dataset, so a row must already have been added to those tables before
' each call. The code in emitems(5) chooses the target column and emitems(6) carries the amount,
' read with Val. getSec16Data writes both the original and the Revised tables, while
' getSec16DataRevised updates only the Revised ones. Orgid and salaryid are not read.
Imports System.Data.OleDb
Partial Public Class ClsDLImportFvu
    Public Function getSec16Data(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean

        Try
            getSec16Data = False
            Dim I As Integer
            I = DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count - 1

            If emitems(5) = "16(ia)" Then
                ' 16(ia) overwrites any earlier value rather than adding to it.
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(I)("fld337A") = Val(emitems(6))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(I)("fld337A") = Val(emitems(6))
                ' The pension writes sit in their own Try so that a missing pension row does not
                ' stop the salary update.
                Try
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(I)("fld337A") = Val(emitems(6))
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(I)("fld337A") = Val(emitems(6))
                Catch ex As Exception

                End Try
            ElseIf emitems(5) = "16(ii)" Then
                ' The amount accumulates: a DBNull becomes an empty string and Val gives 0. For
                ' example, an existing 2500 plus "1500" gives 4000.
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(I)("fld4b") = Val(Convert.ToString(DatasetFVU.Tables("EmployeesalaryDetails").Rows(I)("fld4b"))) + Val(emitems(6))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(I)("fld4b") = Val(Convert.ToString(DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(I)("fld4b"))) + Val(emitems(6))
            ElseIf emitems(5) = "16(iii)" And emitems(1) = "P16" Then
                ' Only a 16(iii) line whose record type is P16 overwrites the pension fld4c.
                ' Because And evaluates both sides, emitems(1) must exist.
                DatasetFVU.Tables("EmployeePensionDetails").Rows(I)("fld4c") = Val(emitems(6))
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(I)("fld4c") = Val(emitems(6))
            Else
                ' Every other code, including 16(iii) on a non-P16 line, adds to the salary fld4c.
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(I)("fld4c") = Val(Convert.ToString(DatasetFVU.Tables("EmployeesalaryDetails").Rows(I)("fld4c"))) + Val(emitems(6))
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(I)("fld4c") = Val(Convert.ToString(DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(I)("fld4c"))) + Val(emitems(6))
            End If
            ' A blank, zero or non-numeric amount gives 0 and leaves the flag unset.
            If (Val(emitems(6))) > 0 Then
                Try
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(I)("IsStandardDeduction") = 1
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(I)("IsStandardDeduction") = 1
                Catch ex As Exception

                End Try
                Try
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(I)("IsStandardDeduction") = 1
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(I)("IsStandardDeduction") = 1
                Catch ex As Exception

                End Try
            End If
            getSec16Data = True


        Catch ex As Exception
            ' The error is logged and the function returns the False set at its start.
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function
    Public Function getSec16DataRevised(ByVal emitems() As String, ByVal Orgid As String, ByVal salaryid As String) As Boolean

        Try
            getSec16DataRevised = False
            Dim I As Integer

            I = DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows.Count - 1
            If emitems(5) = "16(ia)" Then
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(I)("fld337A") = Val(emitems(6))
            ElseIf emitems(5) = "16(ii)" Then
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(I)("fld4b") = Val(Convert.ToString(DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(I)("fld4b"))) + Val(emitems(6))
            ElseIf emitems(5) = "16(iii)" And emitems(1) = "P16" Then
                ' This also uses the salary row index on the pension table.
                DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(I)("fld4c") = Val(emitems(6))
            Else
                DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(I)("fld4c") = Val(Convert.ToString(DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(I)("fld4c"))) + Val(emitems(6))
            End If
            If (Val(emitems(6))) > 0 Then
                Try
                    DatasetFVU.Tables("EmployeesalaryDetails").Rows(I)("IsStandardDeduction") = 1
                    DatasetFVU.Tables("EmployeesalaryDetailsRevised").Rows(I)("IsStandardDeduction") = 1
                Catch ex As Exception

                End Try
                Try
                    DatasetFVU.Tables("EmployeePensionDetails").Rows(I)("IsStandardDeduction") = 1
                    DatasetFVU.Tables("EmployeePensionDetailsRevised").Rows(I)("IsStandardDeduction") = 1
                Catch ex As Exception

                End Try
            End If
            getSec16DataRevised = True


        Catch ex As Exception
            clsloggerDAL.getErrorMsg(ex)
        End Try
    End Function

End Class

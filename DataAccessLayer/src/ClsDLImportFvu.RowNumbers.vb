' Gives the imported deposit, transaction and salary rows in DatasetFVU running numbers that carry
' on from the highest number already stored in the database. The file year picks which deposit and
' transaction tables are used, and the salary rows always continue from the same table.
Imports Telerik
Imports Telerik.WinControls.UI
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Partial Public Class ClsDLImportFvu

    ''' <summary>
    ''' Numbers each imported row so it carries on from the highest number already stored. For
    ''' example, a stored maximum of 40 and three imported rows give 41, 42 and 43.
    ''' </summary>
    Private Sub updaterowno()
        Try
            ' Each counter starts at the stored maximum and goes up by one before each row takes
            ' it.
            Dim depositrowno As Double
            Dim i As Integer
            Dim EmpsalaryrowNo As Double
            Dim Reliefreturn As Double
            ' Returns for 2013 onward continue from the 2013 tables. Earlier years continue from
            ' the older tables.
            Select Case FileFinYear
                Case Is >= 2013
                    ' If the scalar comes back empty or non-numeric, Val gives 0, so the first
                    ' imported row gets 1.
                    depositrowno = Val(ClsDLDataManager.GetScalarValue("select max(RowNo) from HeadEntryTaxDeposit2013"))
                    ' Rows are numbered in their current order in the DataTable, so the numbers
                    ' follow the order in which the import added the rows.
                    For i = 0 To DatasetFVU.Tables("HeadEntryTaxDeposit2013").Rows.Count - 1
                        depositrowno += 1
                        DatasetFVU.Tables("HeadEntryTaxDeposit2013").Rows(i)("RowNo") = depositrowno
                    Next
                    ' Reliefreturn is filled as a running number in the same way as RowNo.
                    Reliefreturn = Val(ClsDLDataManager.GetScalarValue("select max(Reliefreturn) from DeducteeTransactions2013"))
                    For i = 0 To DatasetFVU.Tables("DeducteeTransactions2013").Rows.Count - 1
                        Reliefreturn += 1
                        DatasetFVU.Tables("DeducteeTransactions2013").Rows(i)("Reliefreturn") = Reliefreturn
                    Next
                Case Else
                    depositrowno = Val(ClsDLDataManager.GetScalarValue("select max(RowNo) from HeadEntryTaxDeposit"))
                    For i = 0 To DatasetFVU.Tables("HeadentryTaxDeposit").Rows.Count - 1
                        depositrowno += 1
                        DatasetFVU.Tables("HeadentryTaxDeposit").Rows(i)("RowNo") = depositrowno
                    Next
                    Reliefreturn = Val(ClsDLDataManager.GetScalarValue("select max(Reliefreturn) from DeducteeTransactions"))
                    For i = 0 To DatasetFVU.Tables("DeducteeTransactions").Rows.Count - 1
                        Reliefreturn += 1
                        DatasetFVU.Tables("DeducteeTransactions").Rows(i)("Reliefreturn") = Reliefreturn
                    Next
            End Select


            ' Salary rows continue from the same table whatever the year.
            EmpsalaryrowNo = Val(ClsDLDataManager.GetScalarValue("select max(RowNo) from EmployeesalaryDetails"))
            ' For example, a stored maximum of 7 and two salary rows give 8 and 9.
            For i = 0 To DatasetFVU.Tables("EmployeesalaryDetails").Rows.Count - 1
                EmpsalaryrowNo += 1
                DatasetFVU.Tables("EmployeesalaryDetails").Rows(i)("RowNo") = EmpsalaryrowNo
            Next
        Catch ex As Exception
            ' Rows numbered before the exception keep their new numbers, and the rows after it are
            ' left as they were.
            clsloggerDAL.getErrorMsg(ex)
            ShowMessage("error", MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Try

    End Sub


End Class

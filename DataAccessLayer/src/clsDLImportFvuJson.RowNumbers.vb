' Gives imported return records new sequential numbers before they are saved, each sequence
' continuing from the largest value already in the matching database table. FileFinYear chooses
' between the 2013 tables and lists and the older ones. Employee salary rows are numbered the same
' way in both cases.
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports GenricClass
Imports Telerik.WinControls.UI
Imports System.Windows.Forms

Partial Public Class ClsDLImportFvuJson
  
    ''' <summary>
    ''' Each list is numbered by reading the table's current maximum once and then adding one per
    ''' item in list order. For example, a maximum of 40 and three items gives 41, 42 and 43.
    ''' </summary>
    Private Sub updaterowno(ByVal DatasetFVU As DataSet)
        Try
            Dim consolidatedRowNomotherTable As Double

            Dim ReliefTotal As Double
            Dim EmpRowNomotherTable As Double
            If FileFinYear >= 2013 Then
                consolidatedRowNomotherTable = Val(ClsDLDataManager.GetScalarValue("select max(RowNo) from HeadEntryTaxDeposit2013"))
                For j = 0 To DatasetFVUJson.HeadEntryTaxDeposit2013List.Count - 1
                    consolidatedRowNomotherTable = consolidatedRowNomotherTable + 1
                    DatasetFVUJson.HeadEntryTaxDeposit2013List(j).RowNo = CInt(consolidatedRowNomotherTable)
                Next
                ' Reliefreturn has its own counter, started from its own column maximum, so it is
                ' independent of the RowNo sequence above.
                ReliefTotal = Val(ClsDLDataManager.GetScalarValue("select max(Reliefreturn) from DeducteeTransactions2013"))
                For j = 0 To DatasetFVUJson.DeducteeTransactions2013List.Count - 1
                    ReliefTotal = ReliefTotal + 1
                    DatasetFVUJson.DeducteeTransactions2013List(j).Reliefreturn = CInt(ReliefTotal)
                Next
            Else
                ' Years before 2013 use the same numbering against the tables and lists without
                ' the 2013 suffix.
                consolidatedRowNomotherTable = Val(ClsDLDataManager.GetScalarValue("select max(RowNo) from HeadEntryTaxDeposit"))
                For j = 0 To DatasetFVUJson.HeadEntryTaxDepositList.Count - 1
                    consolidatedRowNomotherTable = consolidatedRowNomotherTable + 1
                    DatasetFVUJson.HeadEntryTaxDepositList(j).RowNo = CInt(consolidatedRowNomotherTable)
                Next
                ReliefTotal = Val(ClsDLDataManager.GetScalarValue("select max(Reliefreturn) from DeducteeTransactions"))
                For j = 0 To DatasetFVUJson.DeducteeTransactionsList.Count - 1
                    ReliefTotal = ReliefTotal + 1
                    DatasetFVUJson.DeducteeTransactionsList(j).Reliefreturn = CInt(ReliefTotal)
                Next
            End If
           
            ' This step sits outside the year branch, so salary detail rows are numbered whatever
            ' the year.
            EmpRowNomotherTable = Val(ClsDLDataManager.GetScalarValue("select max(RowNo) from EmployeesalaryDetails"))
            For j = 0 To DatasetFVUJson.EmployeesalaryDetailsList.Count - 1
                EmpRowNomotherTable = EmpRowNomotherTable + 1
                DatasetFVUJson.EmployeesalaryDetailsList(j).RowNo = CInt(EmpRowNomotherTable)
            Next
           
        Catch ex As Exception
            ' If an exception stops the loops partway, the numbers already assigned to earlier
            ' items remain in place.
            clsloggerDAL.getErrorMsg(ex)
            ModCommon.ShowMessage("error", MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
End Class

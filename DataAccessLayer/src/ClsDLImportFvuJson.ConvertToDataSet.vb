' Turns a JSON string into a DataSet and cuts the last four characters from each table's name
' before returning it.
Imports Newtonsoft.Json

Partial Public Class ClsDLImportFvuJson
    Public Function ConvertToDataSet(JSONData As String) As DataSet
        Dim ds As DataSet = JsonConvert.DeserializeObject(JSONData, GetType(DataSet))
        For Each dt As DataTable In ds.Tables
            ' Every table name needs at least four characters, or Remove throws; for example
            ' "OrdersList" becomes "Orders".
            dt.TableName = dt.TableName.Remove(dt.TableName.Length - 4)
        Next
        Return ds
    End Function
End Class

' Flags blank cells in asterisk-marked, editable columns of dgv, adding one dgvErrorList entry per
' blank cell.
Option Compare Text

Imports System.Data.OleDb
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient
Imports DataAccessLayer


Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub checkMandatoryFields(ByVal strCheckFields As String())
        Dim cols As GridViewColumn
        For row As Integer = 0 To dgv.RowCount - 1
            For col As Integer = 0 To dgv.ColumnCount - 1
                cols = dgv.Columns(col)
                If cols.ReadOnly Then Continue For
                ' An asterisk in the header marks a mandatory column.
                If Not cols.HeaderText.Contains("*") Then Continue For
                ' Convert.ToString maps Nothing to an empty string, so null and whitespace-only
                ' cells both count as blank.
                If Convert.ToString(dgv.Rows(row).Cells(col).Value).Trim() = "" Then
                    AddGridText(row, cols.HeaderText, cols.FieldName, cols.HeaderText & " has no data. Kindly check this is mandatory field.", dgvErrorList)
                End If
            Next
        Next
    End Sub

End Class

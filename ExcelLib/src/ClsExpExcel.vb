' Writes every DataTable of a DataSet as one worksheet of a new workbook package at sFilePath. For
' each table, a worksheet part gets a header row of column names and then one row per DataRow. A
' Sheet entry then links that part to the workbook under the next SheetId. TextCell builds the
' inline-string cells used for headers and for non-numeric values.
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

''' <summary>
''' Writes a DataSet to an Excel workbook (Office Open XML) without Excel: one sheet per table, a
''' header row of column names, then the rows as text (numbers as numbers).
''' </summary>
Public Class ClsExpExcel
    ''' <summary>
    ''' Exceptions from creating or filling the package go to the caller, and the only return path
    ''' gives True.
    ''' </summary>
    Public Shared Function CreateExcelDocument(ByVal ds As DataSet, ByVal sFilePath As String) As Boolean
        Using doc As SpreadsheetDocument = SpreadsheetDocument.Create(sFilePath, SpreadsheetDocumentType.Workbook)
            Dim wbPart As WorkbookPart = doc.AddWorkbookPart()
            wbPart.Workbook = New Workbook()
            Dim sheets As Sheets = wbPart.Workbook.AppendChild(New Sheets())
            Dim iSheet As UInteger = 1
            For Each dt As DataTable In ds.Tables
                Dim wsPart As WorksheetPart = wbPart.AddNewPart(Of WorksheetPart)()
                Dim data As New SheetData()
                Dim header As New Row()
                For Each col As DataColumn In dt.Columns
                    header.AppendChild(TextCell(col.ColumnName))
                Next
                data.AppendChild(header)
                For Each dr As DataRow In dt.Rows
                    Dim r As New Row()
                    For Each col As DataColumn In dt.Columns
                        Dim v As Object = dr(col)
                        ' DBNull and any type not listed here, such as Date or Boolean, become
                        ' text; DBNull gives an empty text cell.
                        If Not IsDBNull(v) AndAlso (TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Single) Then
                            ' Invariant culture writes 1234.5 as "1234.5" whatever the machine
                            ' culture is.
                            r.AppendChild(New Cell() With {.DataType = CellValues.Number, .CellValue = New CellValue(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))})
                        Else
                            r.AppendChild(TextCell(Convert.ToString(v)))
                        End If
                    Next
                    data.AppendChild(r)
                Next
                wsPart.Worksheet = New Worksheet(data)
                ' An unnamed table takes "Sheet" plus its position among all tables, so an unnamed
                ' second table becomes "Sheet2"; longer names are cut to their first 31
                ' characters.
                sheets.AppendChild(New Sheet() With {.Id = wbPart.GetIdOfPart(wsPart), .SheetId = iSheet, .Name = If(dt.TableName = "", "Sheet" & iSheet, Left(dt.TableName, 31))})
                iSheet += 1UI
            Next
            wbPart.Workbook.Save()
        End Using
        Return True
    End Function

    Private Shared Function TextCell(ByVal s As String) As Cell
        Return New Cell() With {.DataType = CellValues.InlineString, .InlineString = New InlineString(New Text(s))}
    End Function
End Class

' Fills a year-specific Excel salary-annexure template through late-bound COM automation and saves
' it to a caller-given path. ExportToExcelSalary picks the template from gCurrentFinyear and
' OldOrNew and opens it in a new Excel instance. It then walks the DataSet's tables in index
' order, activates the matching worksheet for each, and writes that table's rows into it, either
' as one array assignment or cell by cell depending on the year. Table index must line up with
' sheet order: table 0 is SALARY, table 1 is ALLOWANCES, and so on. After saving, Excel is quit
' and the COM reference is dropped.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Telerik.WinControls.UI
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Management
Imports System.Security.Permissions
Imports System.Web.Script.Serialization
Imports System.Net.Http
Imports System.ServiceProcess
Imports System.Text.Encoding
Imports DataAccessLayer.modDatabaseFunctions
Partial Module modCommon


#Region "Excel"
    Private Sub DataTableToExcel(dt As DataTable, ws As Object, TabName As String)
        ' VB array bounds are inclusive upper bounds, so this is (Rows+1) by (Columns+1). The
        ' spare last row and column fall outside the target range below, and only the filled part
        ' lands in the sheet.
        Dim tmp(dt.Rows.Count, dt.Columns.Count) As Object

        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            Dim b As Integer
            For b = 0 To dt.Columns.Count - 1
                tmp(i, b) = dt.Rows(i)(b)
            Next
        Next

        ' Data starts at row 3. For example, 10 rows and 4 columns fill A3:D12 in one COM call
        ' instead of 40 cell writes.
        ws.Range(ws.Cells(3, 1), ws.Cells(dt.Rows.Count + 2, dt.Columns.Count)).Value = tmp

    End Sub

    ''' <summary>
    ''' foldername is the full output file path, not a folder. For years from 2020, OldOrNew =
    ''' "XLSM" selects the macro-enabled template and, from 2016 on, the alternate 80C sheet name.
    ''' </summary>
    Private Sub ExportToExcelSalary(ByVal objDT As DataSet, ByVal foldername As String, Optional ByVal OldOrNew As String = "")

        'Export To Excel Sheet
        Dim objApp = Nothing
        Try
            ' Late binding, allowed by Option Strict Off, starts a new Excel instance. If this
            ' fails, objApp stays Nothing, the message is shown and execution continues, so the
            ' Open call below throws into the outer Catch.
            objApp = CreateObject("Excel.Application")
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        Dim strExcelFileName As String = ""
        Dim row As Integer
        Dim col As Integer
        Dim x As Integer
        Dim y As Integer
        Dim baseName As String
        Try

            baseName = foldername
            strExcelFileName = ""
            ' A year of 2022 without XLSM gives "annexure-II format24Q2020.xls", and 2019 gives
            ' "annexure-II format24Q2018.xls". Any year from 2020 with XLSM shares 24Q2018.xlsm.
            If gCurrentFinyear >= 2024 Then
                ' Option Compare Text makes this match case-insensitive, so "xlsm" also selects
                ' the macro template.
                If OldOrNew = "XLSM" Then
                    strExcelFileName = "24Q2018.xlsm"

                Else
                    strExcelFileName = "24Q2024.xls"
                End If
            ElseIf gCurrentFinyear >= 2020 Then
                If OldOrNew = "XLSM" Then
                    strExcelFileName = "24Q2018.xlsm"

                Else
                    strExcelFileName = "24Q2020.xls"
                End If
            ElseIf gCurrentFinyear > 2017 Then
                strExcelFileName = "24Q2018.xls"
            ElseIf gCurrentFinyear >= 2013 Then
                strExcelFileName = "24Q.xls"
            Else
                strExcelFileName = ".xls"
            End If
            ' The chosen name is appended directly to "annexure-II format", so a file with exactly
            ' that combined name must exist under the application folder's
            ' ValrelixeData\BlankExcel.
            objApp.Workbooks.Open(My.Application.Info.DirectoryPath & "\ValrelixeData\BlankExcel\annexure-II format" & strExcelFileName)
            If objApp Is Nothing Then
                ShowMessage("It appears that Excel is not installed on this machine or there is some issue in Excel installation.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim xlBook
            Try

                ' xlBook holds the Application, not a Workbook, so Range, Cells and ActiveCell
                ' below act on whichever sheet is active. Each Select is what routes the following
                ' writes to the right sheet.
                xlBook = objApp
                xlBook.Worksheets("SALARY").Select()
                row = 1
                col = 1
                If gCurrentFinyear >= 2016 Then
                    ' Tables 0 to 7 map to the eight sheets in this fixed order. The DataSet must
                    ' hold at least eight tables, or the Tables(Tab) lookup throws into the inner
                    ' Catch before saving.
                    For Tab As Integer = 0 To 7

                        If Tab = 0 Then
                            xlBook.Worksheets("SALARY").Select()
                            ' Sheets are unprotected before writing because writing to locked
                            ' cells of a protected sheet raises an error. The 80C sheet is
                            ' unprotected only in the XLSM template, and SUPERANNUATION FUND is
                            ' not unprotected here.
                            xlBook.Worksheets("SALARY").Unprotect()
                        ElseIf Tab = 1 Then
                            xlBook.Worksheets("ALLOWANCES").Select()
                            xlBook.Worksheets("ALLOWANCES").Unprotect()
                        ElseIf Tab = 2 Then
                            If OldOrNew = "XLSM" Then
                                xlBook.Worksheets("DEDUCTIONSVIA80C80CCC80CCD").Select()
                                xlBook.Worksheets("DEDUCTIONSVIA80C80CCC80CCD").Unprotect()
                            Else
                                xlBook.Worksheets("DEDUCTIONS VIA 80C,80CCC,80CCD").Select()
                            End If

                        ElseIf Tab = 3 Then
                            xlBook.Worksheets("DEDUCTIONS OTHER VIA").Select()
                            xlBook.Worksheets("DEDUCTIONS OTHER VIA").Unprotect()
                        ElseIf Tab = 4 Then
                            xlBook.Worksheets("LANDLORD DETAILS").Select()
                            xlBook.Worksheets("LANDLORD DETAILS").Unprotect()
                        ElseIf Tab = 5 Then
                            xlBook.Worksheets("LENDER DETAILS").Select()
                            xlBook.Worksheets("LENDER DETAILS").Unprotect()
                        ElseIf Tab = 6 Then
                            xlBook.Worksheets("SUPERANNUATION FUND").Select()
                        ElseIf Tab = 7 Then
                            xlBook.Worksheets("PERQUISITES").Select()
                            xlBook.Worksheets("PERQUISITES").Unprotect()
                        End If

                        Dim _3Q As Integer
                        Dim _3Column As Integer
                        ' Sized Rows+1 by Columns+1 because bounds are inclusive; it is untyped,
                        ' so its elements are Object.
                        Dim dat(objDT.Tables(Tab).Rows.Count, objDT.Tables(Tab).Columns.Count)
                        For _3Q = 0 To objDT.Tables(Tab).Rows.Count - 1
                            For _3Column = 0 To objDT.Tables(Tab).Columns.Count - 1
                                dat(_3Q, _3Column) = objDT.Tables(Tab).Rows(_3Q)(_3Column)
                            Next
                        Next
                        ' After the loops, _3Q equals the row count and _3Column the column count,
                        ' so an empty table leaves _3Q at 0 and skips the write. With 5 rows and
                        ' 10 columns the call is getAlphaRangeValue(3, 8, 9), and its result is
                        ' the address that receives the whole array.
                        If _3Q > 0 Then
                            Dim endAlpha As String = getAlphaRangeValue(3, _3Q + 3, _3Column - 1)
                            xlBook.Range(endAlpha) = dat
                        End If
                    Next

                Else
                    ' Templates from 2013 to 2015 get one COM call per cell, filled column by
                    ' column.
                    If gCurrentFinyear >= 2013 And gCurrentFinyear < 2016 Then
                        For Tab As Integer = 0 To 5

                            If Tab = 0 Then
                                xlBook.Worksheets("SALARY").Select()
                            ElseIf Tab = 1 Then
                                xlBook.Worksheets("ALLOWANCES").Select()
                            ElseIf Tab = 2 Then
                                xlBook.Worksheets("DEDUCTIONS VIA 80C,80CCC,80CCD").Select()
                            ElseIf Tab = 3 Then
                                xlBook.Worksheets("DEDUCTIONS OTHER VIA").Select()
                            ElseIf Tab = 4 Then
                                xlBook.Worksheets("SUPERANNUATION FUND").Select()
                            ElseIf Tab = 5 Then
                                xlBook.Worksheets("PERQUISITES").Select()
                            End If
                            col = 1
                            ' Any error is swallowed here and only ends writing of the current
                            ' table; the loop moves on to the next sheet.
                            Try
                                For x = 0 To objDT.Tables(Tab).Columns.Count - 1
                                    If Tab = 0 Or Tab = 5 Then
                                        ' SALARY and PERQUISITES data start at row 3, while the
                                        ' other sheets start at row 2.
                                        row = 3
                                    Else
                                        row = 2
                                    End If
                                    For y = 0 To objDT.Tables(Tab).Rows.Count - 1
                                        If x = 1 Then
                                            ' The second column gets a leading apostrophe so Excel
                                            ' stores it as text instead of converting it. For
                                            ' example, "0123" keeps its leading zero.
                                            xlBook.Cells(row, col).Value = "'" & System.Convert.ToString(objDT.Tables(Tab).Rows(y).ItemArray(x))
                                        Else
                                            xlBook.Cells(row, col).Value = objDT.Tables(Tab).Rows(y).ItemArray(x)
                                        End If
                                        row = row + 1
                                    Next
                                    col = col + 1
                                Next
                            Catch ex As Exception

                            End Try
                        Next
                    Else
                        ' Before 2013 only four tables are written and there is no inner Try, so
                        ' an error here goes to the Catch below and skips the save.
                        For Tab As Integer = 0 To 3

                            If Tab = 0 Then
                                xlBook.Worksheets("SALARY").Select()
                            ElseIf Tab = 1 Then
                                xlBook.Worksheets("ALLOWANCES").Select()
                            ElseIf Tab = 2 Then
                                xlBook.Worksheets("DEDUCTIONS VIA 80C,80CCC,80CCD").Select()
                            ElseIf Tab = 3 Then
                                xlBook.Worksheets("DEDUCTIONS OTHER VIA").Select()
                            End If
                            col = 1
                            For x = 0 To objDT.Tables(Tab).Columns.Count - 1
                                If Tab = 0 Then
                                    row = 3
                                Else
                                    row = 2
                                End If
                                For y = 0 To objDT.Tables(Tab).Rows.Count - 1
                                    If x = 1 Then
                                        xlBook.Cells(row, col).Value = "'" & System.Convert.ToString(objDT.Tables(Tab).Rows(y).ItemArray(x))
                                    Else
                                        xlBook.Cells(row, col).Value = objDT.Tables(Tab).Rows(y).ItemArray(x)
                                    End If
                                    row = row + 1
                                Next
                                col = col + 1
                            Next
                        Next
                    End If
                End If
                ' Saves the workbook of the active sheet to foldername; the template file itself
                ' stays unchanged on disk.
                xlBook.ActiveCell.Worksheet.SaveAs(foldername)
                xlBook = Nothing
                objApp.Quit()
                ' The COM reference is released only when the lower-cased output path does not
                ' contain ".xlsm".
                If Not foldername.ToLower().Contains(".xlsm") Then
                    If System.Runtime.InteropServices.Marshal.IsComObject(objApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objApp)
                End If
                objApp = Nothing
                ShowMessage("Data exported to Excel Succesfully in '" & foldername & "'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Catch ex As Exception

                ' HRESULT 0x800A03EC is logged and reported to the user. Excel is quit on every
                ' path below.
                If ex.Message.Contains("Exception from HRESULT: 0x800A03EC") Then
                    Clslogger.LogInfo(ex)
                    getErrorMsg()
                ElseIf ex.Message.Contains("SaveAs method of Workbook class failed") Then
                    objApp.Quit()
                    If Not foldername.ToLower().Contains(".xlsm") Then
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(objApp)
                    End If
                    objApp = Nothing
                Else
                    getErrorMsg()
                End If
                ' Only the HRESULT and generic branches reach this with objApp still set.
                If objApp IsNot Nothing Then
                    objApp.Quit()
                    If Not foldername.ToLower().Contains(".xlsm") Then
                        If System.Runtime.InteropServices.Marshal.IsComObject(objApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objApp)
                    End If
                    objApp = Nothing
                End If
            End Try
        Catch ex As Exception
            ' Catches failures outside the inner Try, such as CreateObject having failed or the
            ' template not opening, and shows the same not-installed message.
            ShowMessage("It appears that Excel is not installed on this machine or there is some issue in Excel installation.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

#End Region


End Module

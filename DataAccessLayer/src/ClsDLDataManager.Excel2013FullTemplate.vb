' Reads the sheets of an Excel workbook into a DataSet through OLE DB so their rows can be
' imported. It first probes the providers in order and keeps the first one that opens the file.
' For each sheet name returned by GetSheetNamesFromExcel, except the general-information sheet, it
' fills a table and drops blank and repeated-header rows. It then numbers the remaining rows in a
' leading Sr.No. column and strips non-word characters from the PAN value. On failure it shows a
' message chosen by matching the exception text and returns Nothing.
Imports System.Windows
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports GenricClass.FileDownloader
Imports System.Data.SqlClient
Imports GenricClass
Imports GenricClass.ExcelOperations
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Imports Telerik.WinControls.UI

Partial Public Class ClsDLDataManager

    Public Function FetchExcelData2013FullTemplate(path As String, SheetName As String, Optional SRowNo As Integer = 1, Optional financialyear As Integer = 2013, Optional sREmainSheetName As String = "") As DataSet
        Dim version As Integer
        Dim AccessVersion As OfficeVersion
        Dim da As New OleDbDataAdapter

        Dim lstProviders As List(Of String)
        Dim strExtendedProperties As String

        Try
            ' The detected Office version does not affect which provider is used; it only appears
            ' in the error message and the log entry.
            AccessVersion = OfficeCheck.getAppVersion(MSApplications.EXCEL)
            lstProviders = New List(Of String)()

            ' HDR=YES reads the first sheet row as column names, and IMEX=1 reads mixed-type
            ' columns as text.
            strExtendedProperties = "Excel 8.0;HDR=YES;IMEX=1;"
            Select Case AccessVersion
                Case OfficeVersion.OfficeNI, OfficeVersion.OfficeOld, OfficeVersion.Office2003
                    version = 2003
                Case OfficeVersion.Office2007
                    version = 2007
                Case OfficeVersion.Office2010
                    version = 2010
                Case OfficeVersion.Office2013
                    version = 2013
                Case OfficeVersion.Office2016
                    version = 2016
                Case OfficeVersion.Office365
                    version = 365
                Case Else
                    version = 0
            End Select
            ' Ordered list — most specific first
            lstProviders.Add("Microsoft.ACE.OLEDB.16.0") ' Office 365
            lstProviders.Add("Microsoft.ACE.OLEDB.12.0") ' Office 2007+
            lstProviders.Add("Microsoft.Jet.OLEDB.4.0")  ' Office 2003 and earlier
            Dim conEXCEL As OleDbConnection = Nothing
            Dim conException As Exception = Nothing

            ' Each provider is tested by opening and closing a connection. For example, if the
            ' 16.0 provider fails but 12.0 opens, the loop exits holding the 12.0 connection, and
            ' the 16.0 error is discarded.
            For Each provider In lstProviders
                Try
                    Dim conStr As String = "Provider=" & provider & ";Data Source=" & path & ";Extended Properties=""" & strExtendedProperties & """"
                    conEXCEL = New OleDbConnection(conStr)
                    conEXCEL.Open()
                    conEXCEL.Close()
                    Exit For ' Stop at first working provider
                Catch ex As Exception
                    conException = ex
                    conEXCEL = Nothing
                End Try
            Next

            ' This happens only when every provider failed; the message then carries the last
            ' provider's error.
            If conEXCEL Is Nothing Then
                ShowMessage("No compatible Excel OLEDB provider found on this system." & Environment.NewLine & If(conException IsNot Nothing, conException.Message, ""), MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                Return Nothing
            End If


            Try
                Dim m_excelConnectionString As String = ""
                Dim _exportParameters As DataSet
                m_excelConnectionString = conEXCEL.ToString()

                _exportParameters = New DataSet()
                For Each itemSheet As String In GetSheetNamesFromExcel(conEXCEL)
                    ' A fixed slot whose sheet the workbook lacks holds Nothing.
                    If itemSheet Is Nothing Then Continue For
                    ' OLE DB sheet names end in "$", so "SALARY$" becomes a table named "SALARY".
                    Dim FullTable As New DataTable(itemSheet.ToString.Replace("$", String.Empty))
                    Dim SerialColumnNo As New DataColumn("Sr.No.", GetType(Integer))
                    FullTable.Columns.Add(SerialColumnNo)
                    ' The serial column is added before Fill, so the sheet's columns follow it and
                    ' Columns(1) is the first sheet column.
                    SerialColumnNo.SetOrdinal(0)
                    ' The match is exact, including case and spelling, so this sheet is only
                    ' listed and never loaded.
                    If Not itemSheet = "Genral information$" Then
                        Dim excelQuery As String = [String].Format("SELECT * FROM [{0}]", itemSheet)
                        ' The connection stays open across sheets and is released in the Finally
                        ' block below.
                        If (conEXCEL.State = ConnectionState.Closed) Then conEXCEL.Open()
                        Dim dataAdapter As New OleDbDataAdapter(excelQuery, conEXCEL)
                        dataAdapter.Fill(FullTable)
                        Dim columnName As String = FullTable.Columns(1).ColumnName

                        ' This keeps only rows whose first sheet column converts to non-empty
                        ' text, so blank rows at the bottom of a sheet are dropped.
                        FullTable.DefaultView.RowFilter = "Convert([" & columnName & "], 'System.String')" + "<>''"
                        FullTable = FullTable.DefaultView.ToTable()
                        ' For SALARY, rows whose third sheet column reads 'PAN [331]' are dropped,
                        ' which removes a repeated caption row from the data.
                        If itemSheet = "SALARY$" Then
                            columnName = FullTable.Columns(3).ColumnName
                            FullTable.DefaultView.RowFilter = "[" & columnName & "]" + "<>'PAN [331]'"
                            FullTable = FullTable.DefaultView.ToTable()
                        Else
                            ' On other sheets, rows repeating the first column's own header are
                            ' dropped. Quotes are doubled to keep the filter literal valid, so a
                            ' header Name's gives <>'Name''s'.
                            FullTable.DefaultView.RowFilter = "Convert([" & columnName & "], 'System.String')" + "<>'" & columnName.Replace("'", "''") & "'"
                            FullTable = FullTable.DefaultView.ToTable()
                        End If

                        Dim val As String = ""

                        ' Numbering runs after filtering, so Sr.No. is contiguous from 1 to the
                        ' final row count.
                        For i As Integer = 0 To FullTable.Rows.Count - 1
                            FullTable.Rows(i)("Sr.No.") = i + 1
                            ' \W+ removes everything except letters, digits and underscores, so
                            ' "ab cd-1234 e" becomes "abcd1234e". If the sheet has no PAN column,
                            ' the Catch cleans ordinal 2, which is the second sheet column.
                            Try
                                val = FullTable.Rows(i)("PAN").ToString().Trim()
                                val = Text.RegularExpressions.Regex.Replace(val, "\W+", "", RegexOptions.IgnoreCase)
                                FullTable.Rows(i)("PAN") = val
                            Catch ex As Exception
                                val = FullTable.Rows(i)(2).ToString().Trim()
                                val = Text.RegularExpressions.Regex.Replace(val, "\W+", "", RegexOptions.IgnoreCase)
                                FullTable.Rows(i)(2) = val
                            End Try
                        Next
                        _exportParameters.Tables.Add(FullTable)
                    End If
                Next
                Return _exportParameters
            Catch ex As Exception
                Throw ex
            Finally
                ' Runs whether the sheet loop returned or threw, so the connection is disposed on
                ' both paths.
                conEXCEL.Dispose()
            End Try
        Catch ex As Exception
            ' The exception text is matched by substring to pick the user message. The format
            ' message names the detected version, for example 2016, or 0 when detection was
            ' unrecognised.
            If ex.Message.Contains("Not a legal OleAut date.") Then
                ShowMessage("Unable to open file becuase it contains invalid data in date column", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                da.Dispose()
            ElseIf ex.Message.Contains("Attempted to read or write protected memory. This is often an indication that other memory is corrupt.") Then
                ShowMessage("Unable to open file becuase it is write protected/corrupted. kindly check and try again", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                da.Dispose()
            ElseIf ex.Message.Contains("Data type mismatch in criteria expression.") Then
                ShowMessage("Unable to open file becuase of improper data.kindly check and try again", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                da.Dispose()
            ElseIf ex.Message.Contains("External table is not in the expected format.") Then
                ShowMessage("Please check the version of Excel File for which you are trying to import" & vbCrLf & "Kindly save it in " & version & " compatiable file format and try again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                da.Dispose()
            ElseIf ex.Message.Contains("already opened") Then
                ShowMessage("This document is already opened exclusively by another user, or you need permission to view its data.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                da.Dispose()
            Else
                ShowMessage("Selected File is not able to import. Please select correct file." & vbCrLf & "Otherise please install access runtime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' Only this fallback branch writes a log entry, recording the numeric value of the
                ' detected Office version.
                clsloggerDAL.Clslogger.LogInfo("Error Message :- " + ex.Message + "---- Version ---- " + Convert.ToString(CInt(AccessVersion)))
                da.Dispose()
            End If
            ' Every handled failure ends here, so callers must check for Nothing before using the
            ' result.
            Return Nothing
        End Try
    End Function
End Class

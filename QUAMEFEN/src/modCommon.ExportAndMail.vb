' Exports deductee, salary and Form 15G/15H data to Excel files, opens tax-portal pages in the
' browser, and exports Crystal reports to PDF and mails them. The Export...File entry points ask
' the user for a base folder, append the form code as a subfolder, create it, and hand off to a
' Fill... routine. That routine builds a quoted ID list, queries DataAccessLayer and writes the
' rows through ExportToExcel, ExportToExcelSalary or the private COM writer for Form 15GH.
' ExportPDF_sendEMail runs setReportConnection, the recipient lookup, exportPdfFile and sendMail
' in that order and stops at the first failure. Option Compare Text makes = comparisons and VB
' string functions in this module case-insensitive, but not .NET methods such as StartsWith or
' Contains.
Option Compare Text

Imports System.Data.SqlClient
Imports QUAMEFEN.CyleVan_LanbeDor_KeyRegistration
Imports System.IO

Module modCommon
    ''' <summary>
    ''' Opened in the default browser by GETstatusinfoNew when sIndex is 2.
    ''' </summary>
    Public Const TanVerificationlinkUrl As String = "https://eportal.incometax.gov.in/iec/foservices/#/pre-login/knowYourTAN"
    ''' <summary>
    ''' Opened in the default browser by GETstatusinfo.
    ''' </summary>
    Public Const GetStatusInfolink As String = "https://tin.tin.nsdl.com/tan/StatusTrack.html"

    ''' <summary>
    ''' Fills the blank Income15G15H.xls template from the first two tables of objDT and saves it as
    ''' foldername, which is the full target file path and not a folder. Table 0 goes to sheet "Form
    ''' 15GH" and table 1 to "Form 15GH Detail", so a DataSet with fewer than two tables throws
    ''' inside the inner Try. Excel is late-bound through CreateObject, and the Finally block quits
    ''' it on every exit path.
    ''' </summary>
    Private Sub ExportToExcelForm15GH(ByVal objDT As DataSet, ByVal foldername As String)
        Dim objXlApp As Object = Nothing
        Try
            objXlApp = CreateObject("Excel.Application")

            Dim filenm As String
            Dim i, j As Integer
            filenm = foldername

            Dim r, c As Integer
            Dim colsql As String


            objXlApp.Workbooks.Open(My.Application.Info.DirectoryPath & "\ValrelixeData\BlankExcel\Income15G15H.xls")
            If (objXlApp Is Nothing) Then
                ShowMessage("It appears that Excel is not installed on this machine or there is some issue in Excel installation.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Try
                With objXlApp
                    .Worksheets("Form 15GH").Select()

                    Dim k As Integer = 1
                    Dim l = 1
                    ' Cells on the Application object writes to the active sheet, so selecting the
                    ' worksheet here decides which sheet receives table r.
                    For r = 0 To 1
                        If r = 0 Then
                            .Worksheets("Form 15GH").Select()
                        ElseIf r = 1 Then
                            .Worksheets("Form 15GH Detail").Select()
                        End If
                        l = 1
                        ' DataTable column c becomes Excel column l = c + 1, and k restarts at row
                        ' 2 for every column, so row 1 of each sheet is left as the template has
                        ' it. For example, a table with 3 rows puts column index 0 in A2:A4 and
                        ' index 1 in B2:B4.
                        For c = 0 To objDT.Tables(r).Columns.Count - 1
                            If r = 0 Then
                                k = 2
                            Else
                                k = 2
                            End If
                            Dim sTableName As String = objDT.Tables(r).TableName.ToString
                            Select Case sTableName.ToString
                                ' In Table2, columns 1 to 4 are written with a leading apostrophe
                                ' so Excel stores them as text; in other tables only column 1 is.
                                ' A value such as "00123" therefore keeps its leading zeros
                                ' instead of becoming the number 123.
                                Case "Table2"
                                    For i = 0 To objDT.Tables(r).Rows.Count - 1
                                        If c = 1 Or c = 2 Or c = 3 Or c = 4 Then
                                            .Cells(k, l).Value = "'" & Convert.ToString(objDT.Tables(r).Rows(i).ItemArray(c))
                                        Else
                                            .Cells(k, l).Value = objDT.Tables(r).Rows(i).ItemArray(c)
                                        End If
                                        k = k + 1
                                    Next
                                Case Else
                                    For i = 0 To objDT.Tables(r).Rows.Count - 1
                                        If c = 1 Then
                                            .Cells(k, l).Value = "'" & Convert.ToString(objDT.Tables(r).Rows(i).ItemArray(c))
                                        Else
                                            .Cells(k, l).Value = objDT.Tables(r).Rows(i).ItemArray(c)
                                        End If
                                        k = k + 1
                                    Next
                            End Select
                            l = l + 1
                        Next
                    Next

                    ' Saves the workbook to the full path given in foldername.
                    .ActiveCell.Worksheet.SaveAs(foldername)

                End With
                'Release all memory snatched by excel
                objXlApp.Quit()
                ' For paths that are not .xlsm, the COM reference is released here. Setting
                ' objXlApp to Nothing next makes the Finally block skip its own Quit and release.
                If Not foldername.ToLower.Contains(".xlsm") Then
                    Runtime.InteropServices.Marshal.ReleaseComObject(objXlApp)
                End If
                objXlApp = Nothing

                ShowMessage("Data exported to Excel Succesfully in '" & foldername & "'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

            Catch Ex As Exception
                ' An error whose message contains this HRESULT is only logged, and any other error
                ' goes to getErrorMsg. In both cases the success message is not shown.
                If (Ex.Message.Contains("Exception from HRESULT: 0x800A03EC")) Then
                    Clslogger.LogInfo(Ex)
                Else
                    getErrorMsg()
                End If
            End Try
        Catch ex As Exception
            ' This outer handler catches failures from CreateObject and from opening the template,
            ' and reports both as an Excel installation problem.
            ShowMessage("It appears that Excel is not installed on this machine or there is some issue in Excel installation.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        Finally
            ' The Finally block also runs after the Exit Sub above. It quits Excel only if the
            ' reference was not already cleared after a successful save.
            If objXlApp IsNot Nothing Then
                objXlApp.Quit()
                If Runtime.InteropServices.Marshal.IsComObject(objXlApp) Then Runtime.InteropServices.Marshal.ReleaseComObject(objXlApp)
                objXlApp = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' If the user cancels the folder choice, getFileName_PathFromUser yields an empty string and
    ''' nothing is exported. CreateDirectory does nothing when the folder already exists. An empty
    ''' formcode leaves a trailing backslash, which FillEmpinExcel handles when it appends the file
    ''' name.
    ''' </summary>
    Public Sub ExportEmpFile(sFileName As String, EmpID() As String, EmpCheck As Integer, Optional formcode As String = "", Optional sFinyr As Integer = 0)
        Try
            Dim sDestFolerName As String
            sDestFolerName = (getFileName_PathFromUser)
            If Len(sDestFolerName) > 0 Then
                sDestFolerName = sDestFolerName & "\" & formcode

                System.IO.Directory.CreateDirectory(sDestFolerName)
                FillEmpinExcel(sFileName, EmpID, sDestFolerName, EmpCheck, sFinyr, formcode)
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Exports every record for gCurrentFinyear and the current organisation, because the ID filter
    ''' passed to the data layer is empty. Nothing is written and no message is shown when the query
    ''' returns no rows.
    ''' </summary>
    Public Sub ExportEmpFile_DataBank(sFileName As String, EmpCheck As Integer, Optional formcode As String = "", Optional sFinyr As Integer = 0)
        Try
            Dim sDestFolerName As String

            sDestFolerName = (getFileName_PathFromUser)
            If Len(sDestFolerName) > 0 Then
                sDestFolerName = sDestFolerName & "\" & formcode

                System.IO.Directory.CreateDirectory(sDestFolerName)
                Dim EmpID As String
                EmpID = ""
                Dim DtDetails As DataTable
                DtDetails = New DataTable()
                DtDetails = DataAccessLayer.General.EmpExporttoExcel(EmpID, EmpCheck, gCurrentFinyear, formcode, My.Settings.gCurrentOrgID.ToString)
                ' For EmpCheck 1 or 2 the table is renamed DeducteeMaster and sent through
                ' ExportToExcel. Any other EmpCheck value goes through ExcelLib.ClsExpExcel,
                ' followed by a path message.
                If EmpCheck = 1 Or EmpCheck = 2 Then
                    DtDetails.TableName = "DeducteeMaster"
                End If
                If DtDetails.Rows.Count > 0 Then

                    Dim SaveExcelPath As String
                    SaveExcelPath = sDestFolerName + "\" + sFileName
                    ' Collapses doubled backslashes while keeping a leading UNC prefix. For
                    ' example, "\\srv\share\\26Q\\a.xls" becomes "\\srv\share\26Q\a.xls".
                    SaveExcelPath = If(SaveExcelPath.StartsWith("\\"), "\\" & SaveExcelPath.Substring(2).Replace("\\", "\"), SaveExcelPath.Replace("\\", "\"))
                    Dim dss = New DataSet
                    dss.Tables.Add(DtDetails)
                    Try
                        If EmpCheck = 1 Or EmpCheck = 2 Then
                            ExportToExcel(DtDetails, SaveExcelPath, EmpCheck, "")
                        Else
                            ExcelLib.ClsExpExcel.CreateExcelDocument(dss, SaveExcelPath)
                            ShowMessage("Record To Export !! Save Excel File Path : " + SaveExcelPath, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        End If
                        DtDetails.Dispose()

                    Catch ex As System.Exception
                        ' Export errors are shown with their message, and execution still reaches
                        ' dss.Dispose below.
                        ShowMessage("Couldn't create Excel file." & vbCrLf & "Exception: " & ex.Message, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    End Try
                    dss.Dispose()
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same folder flow as ExportEmpFile. OldOrNew is passed through unchanged to
    ''' ExportToExcelSalary.
    ''' </summary>
    Public Sub ExportSalFile(sFileName As String, EmpID() As String, Optional formcode As String = "", Optional OldOrNew As String = "")
        Try
            Dim sDestFolerName As String
            sDestFolerName = (getFileName_PathFromUser)
            If Len(sDestFolerName) > 0 Then
                sDestFolerName = sDestFolerName & "\" & formcode
                System.IO.Directory.CreateDirectory(sDestFolerName)
                FillSalinExcel(sFileName, EmpID, sDestFolerName, OldOrNew)
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same folder flow as ExportEmpFile. qtr selects the quarter in the Form 15G/15H
    ''' query.
    ''' </summary>
    Public Sub Export15GHFile(sFileName As String, EmpID() As String, Optional formcode As String = "", Optional qtr As String = "")
        Try
            Dim sDestFolerName As String
            sDestFolerName = (getFileName_PathFromUser)
            If Len(sDestFolerName) > 0 Then
                sDestFolerName = sDestFolerName & "\" & formcode

                System.IO.Directory.CreateDirectory(sDestFolerName)
                Fill15GHinExcel(sFileName, EmpID, sDestFolerName, qtr)
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' For EmpCheck 3 or 7 the ID list stays empty and the query covers all records. Otherwise the
    ''' IDs are joined as quoted values. The first Nothing entry ends the sub without exporting
    ''' anything.
    ''' </summary>
    Public Sub FillEmpinExcel(sFileName As String, EmpID() As String, sDestFolerName As String, EmpCheck As Integer, Optional sFinyr As Integer = 0, Optional sForcode As String = "")
        Dim EmployeeID As String
        EmployeeID = ""
        Dim DtEmployee As DataTable
        DtEmployee = New DataTable()

        If EmpCheck = 3 Or EmpCheck = 7 Then
        Else
            For i As Double = 0 To CShort(EmpID.Length - 1)
                If IsNothing(EmpID(i)) = False Then
                    ' For example, {"E1","E2"} builds "'E1','E2'," and the Mid call below cuts the
                    ' trailing comma to give "'E1','E2'". For an empty array the list stays empty,
                    ' so Mid receives length -1 and throws, and the caller's handler reports the
                    ' error.
                    EmployeeID = EmployeeID & "'" & EmpID(i) & "',"
                Else
                    Exit Sub
                End If
            Next
            EmployeeID = Mid(EmployeeID, 1, Len(EmployeeID) - 1)
        End If
        ' Financial year 2026 and later use EmpExporttoExcel2026, and earlier years use
        ' EmpExporttoExcel. The default sFinyr of 0 therefore takes the older query.
        If sFinyr >= 2026 Then
            DtEmployee = DataAccessLayer.General.EmpExporttoExcel2026(EmployeeID, EmpCheck, sFinyr, sForcode, "")
        Else
            DtEmployee = DataAccessLayer.General.EmpExporttoExcel(EmployeeID, EmpCheck, sFinyr, sForcode, "")
        End If
        ' From 2013 onward, EmpCheck 3 and 5 replace the caller's file name. For example, EmpCheck
        ' 5 with sForcode "26Q" and sFinyr 2024 gives "Deposit26Q2024.xls".
        If EmpCheck = 3 Then
            If sFinyr >= 2013 Then
                sFileName = "TRANSACTIONSHEET" & sForcode & ".xls"
            End If
        ElseIf EmpCheck = 5 Then
            If sFinyr >= 2013 Then
                sFileName = "Deposit" & sForcode & sFinyr & ".xls"
            End If
        End If
        ' Adds a separator only when the folder does not already end in one. "C:\Out\26Q" and
        ' "C:\Out\26Q\" both become "C:\Out\26Q\a.xls".
        If Mid(sDestFolerName, Len(sDestFolerName), 1) = "\" Then
            sDestFolerName = sDestFolerName & sFileName
        Else
            sDestFolerName = sDestFolerName & "\" & sFileName
        End If

        ExportToExcel(DtEmployee, sDestFolerName, EmpCheck, "")
        DtEmployee.Dispose()
        DtEmployee = Nothing
    End Sub

    ''' <summary>
    ''' Always queries all records, because the ID filter is empty. The data is handed to ExcelLib
    ''' through an XML file rather than directly.
    ''' </summary>
    Public Sub FillEmpinExcel_DATABANK(sFileName As String, sDestFolerName As String, EmpCheck As Integer, Optional sFinyr As Integer = 0, Optional sForcode As String = "")
        Dim EmployeeID As String
        EmployeeID = ""
        Dim DtEmployee As DataTable
        DtEmployee = New DataTable()

        DtEmployee = DataAccessLayer.General.EmpExporttoExcel(EmployeeID, EmpCheck, sFinyr, sForcode, "")
        If EmpCheck = 1 Or EmpCheck = 2 Then
            DtEmployee.TableName = "DeducteeMaster"
        End If
        If Mid(sDestFolerName, Len(sDestFolerName), 1) = "\" Then
            sDestFolerName = sDestFolerName & sFileName
        Else
            sDestFolerName = sDestFolerName & "\" & sFileName
        End If
        If DtEmployee.Rows.Count > 0 Then
            ' The XML is written to the application startup folder and overwrites the previous
            ' run's file. Only EmpCheck 1 uses Deductee_Data.Xml; every other value, including 2,
            ' uses Others_Data.Xml, and the same name is passed to ExportExcelFile_DataBank.
            DtEmployee.WriteXml(Application.StartupPath & IIf(EmpCheck = 1, "\Deductee_Data.Xml", "\Others_Data.Xml"))
            Dim objExcel As ExcelLib.ExcelClass = New ExcelLib.ExcelClass
            objExcel.ExportExcelFile_DataBank(sDestFolerName, Application.StartupPath & IIf(EmpCheck = 1, "\Deductee_Data.Xml", "\Others_Data.Xml"), EmpCheck)
            ShowMessage("Record To Export !!!", vbOKOnly, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
        DtEmployee.Dispose()
        DtEmployee = Nothing

    End Sub
    ''' <summary>
    ''' The ID list is built the same way as in FillEmpinExcel, including the early exit on a
    ''' Nothing entry.
    ''' </summary>
    Public Sub FillSalinExcel(sFileName As String, EmpID() As String, sDestFolerName As String, Optional OldOrNew As String = "")
        Dim EmployeeID As String
        EmployeeID = ""
        Dim DtEmployee As DataSet
        DtEmployee = New DataSet

        For i As Short = 0 To EmpID.Length - 1
            If IsNothing(EmpID(i)) = False Then
                EmployeeID = EmployeeID & "'" & EmpID(i) & "',"
            Else
                Exit Sub
            End If
        Next
        EmployeeID = Mid(EmployeeID, 1, Len(EmployeeID) - 1)
        ' Salary data (pension data for Annexure III) always uses gCurrentFinyear and the current organisation.
        DtEmployee = DataAccessLayer.General.SalExporttoExcel(EmployeeID, gCurrentFinyear, My.Settings.gCurrentOrgID, IIf(sFileName.StartsWith("annexure-III"), "EmployeePensionDetails", "EmployeeSalaryDetails"))

        ' Builds the target path here and creates its folder, so the export works even when the
        ' sub is called directly rather than through ExportSalFile.
        If Mid(sDestFolerName, Len(sDestFolerName), 1) = "\" Then
            sDestFolerName = sDestFolerName & sFileName
        Else
            sDestFolerName = sDestFolerName & "\" & sFileName
        End If
        If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(sDestFolerName)) Then
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(sDestFolerName))
        End If
        ExportToExcelSalary(DtEmployee, sDestFolerName, OldOrNew)
    End Sub

    ''' <summary>
    ''' The ID list is built as in FillEmpinExcel. The query uses gCurrentFinyear, the current
    ''' organisation and sQtr, and ExportToExcelForm15GH expects two tables in the DataSet it
    ''' returns.
    ''' </summary>
    Public Sub Fill15GHinExcel(sFileName As String, EmpID() As String, sDestFolerName As String, sQtr As String)
        Dim EmployeeID As String
        EmployeeID = ""
        Dim DtEmployee As DataSet
        DtEmployee = New DataSet

        For i As Short = 0 To EmpID.Length - 1
            If IsNothing(EmpID(i)) = False Then
                EmployeeID = EmployeeID & "'" & EmpID(i) & "',"
            Else
                Exit Sub
            End If
        Next
        EmployeeID = Mid(EmployeeID, 1, Len(EmployeeID) - 1)
        DtEmployee = DataAccessLayer.General.Forn15GHExporttoExcel(EmployeeID, gCurrentFinyear, My.Settings.gCurrentOrgID, sQtr)

        If Mid(sDestFolerName, Len(sDestFolerName), 1) = "\" Then
            sDestFolerName = sDestFolerName & sFileName
        Else
            sDestFolerName = sDestFolerName & "\" & sFileName
        End If
        ExportToExcelForm15GH(DtEmployee, sDestFolerName)
    End Sub
    ''' <summary>
    ''' Trims the text and doubles each single quote so it can sit inside a SQL string literal. For
    ''' example, " a'b " becomes "a''b".
    ''' </summary>
    Public Function getText(ByVal sText As String) As String
        getText = Replace(Trim(sText), "'", "''")
    End Function

    ''' <summary>
    ''' Both overloads show a warning-icon box titled with sProdName. This one lets the caller
    ''' choose the buttons, while the other always uses OK.
    ''' </summary>
    Public Sub getMessageBox(ByVal msg As String, btn As MessageBoxButtons)
        ShowMessage(msg, btn, sProdName, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Nothing)
        Exit Sub
    End Sub
    Public Sub getMessageBox(ByVal msg As String)
        ShowMessage(msg, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Nothing)
        Exit Sub
    End Sub

    ''' <summary>
    ''' The page opens in the default browser only when IsConnectionAvailable returns True.
    ''' Otherwise the user is told a connection is needed.
    ''' </summary>
    Public Sub GETstatusinfo()
        Try


            If IsConnectionAvailable() Then
                System.Diagnostics.Process.Start(GetStatusInfolink)
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

        Catch ex As Exception
            getErrorMsg
        End Try
    End Sub

    ''' <summary>
    ''' sIndex 1 opens the PAN verification page and 2 opens the TAN page. Any other value,
    ''' including the default 0, shows the connection-required message even when a connection is
    ''' available.
    ''' </summary>
    Public Sub GETstatusinfoNew(Optional sIndex As Integer = 0)
        Try
            If IsConnectionAvailable() Then
                Select Case sIndex
                    Case 1
                        System.Diagnostics.Process.Start("https://eportal.incometax.gov.in/iec/foservices/#/pre-login/verifyYourPAN")
                    Case 2
                        System.Diagnostics.Process.Start(TanVerificationlinkUrl)
                    Case Else
                        ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                End Select
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg
        End Try
    End Sub

    ''' <summary>
    ''' Opens the challan status page only when a connection is available.
    ''' </summary>
    Public Sub GETChallanstatus()
        Try


            If IsConnectionAvailable() Then
                System.Diagnostics.Process.Start("https://eportal.incometax.gov.in/iec/foservices/#/download-csi-file/tan-user-details")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

        Catch ex As Exception
            getErrorMsg
        End Try
    End Sub
    ''' <summary>
    ''' The rptFile argument is ByRef, so the caller's variable receives the report returned by
    ''' setReportConnection. The recipient is the organisation's address when sDeducteeID is empty,
    ''' and the deductee's address otherwise.
    ''' </summary>
    Public Function ExportPDF_sendEMail(ByVal pdfFile As String, ByVal mailSubject As String, ByRef rptFile As CrystalDecisions.CrystalReports.Engine.ReportDocument, Optional ByVal sDeducteeID As String = "") As Boolean
        rptFile = setReportConnection(rptFile)

        Dim sMailID As String
        If sDeducteeID = "" Then
            sMailID = getOrgEmailId()
        Else
            sMailID = getDeducteeEmailId(sDeducteeID)
        End If

        ' Both lookups pass through Convert.ToString, so a missing or DBNull address arrives as ""
        ' rather than Nothing and fails this check.
        If sMailID.Length > 0 Then
            ' The result is True only when both the export and the send succeed. In every other
            ' case the function's implicit return variable keeps its default of False, which the
            ' final Return hands back.
            If exportPdfFile(pdfFile, rptFile) = True Then
                If sendMail(sMailID, pdfFile, mailSubject) = True Then
                    Return True
                End If
            End If
        Else
            ExportPDF_sendEMail = False
            ShowMessage("No Email id found in Organization Master. Please check again", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
        Return ExportPDF_sendEMail
    End Function

    ''' <summary>
    ''' Mails a PDF that already exists on disk without exporting anything first. The success
    ''' message appears only when sendMail returns True.
    ''' </summary>
    Public Sub ExportPDFDGSign_sendEMail(ByVal pdfFile As String, ByVal mailSubject As String, Optional sDeducteeID As String = "")

        Dim sMailID As String
        If sDeducteeID = "" Then
            sMailID = getOrgEmailId()
        Else
            sMailID = getDeducteeEmailId(sDeducteeID)
        End If
        If sMailID.Length > 0 Then
            If sendMail(sMailID, pdfFile, mailSubject) = True Then ShowMessage("Email has been sent successfully.", vbOKOnly, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

        Else
            ShowMessage("No Email id found in Organization Master. Please check again", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Any export exception is shown to the user and turned into False, so callers skip the mail
    ''' step.
    ''' </summary>
    Public Function exportPdfFile(ByVal sFileName As String, ByRef rptFile As CrystalDecisions.CrystalReports.Engine.ReportDocument) As Boolean
        Try
            ' Export the PDF file
            rptFile.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, sFileName)
            Return True
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The organisation ID is quote-escaped before it goes into the SQL string. Any query exception
    ''' returns an empty string, which callers treat as no address.
    ''' </summary>
    Public Function getOrgEmailId() As String
        Try
            Return Convert.ToString(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select EmailId from OrganizationMaster where OrgId='" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "'"))
        Catch ex As Exception
            getOrgEmailId = ""
        End Try
        Return getOrgEmailId
    End Function

    ''' <summary>
    ''' The deductee ID is escaped the same way, and an exception also returns an empty string.
    ''' </summary>
    Public Function getDeducteeEmailId(ByVal DeducteeId As String) As String
        Try
            Return Convert.ToString(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select EmailId from DeducteeMaster where DeducteeID='" & Replace(DeducteeId, "'", "''") & "'"))
        Catch ex As Exception
            getDeducteeEmailId = ""
        End Try
        Return getDeducteeEmailId
    End Function

    ''' <summary>
    ''' PopMsg is True when the send failed (blnSendMail_Mapi returned False, or an exception whose
    ''' message was shown), so a caller sending several mails stops; it is False after a successful send.
    ''' </summary>
    Public Function sendMail(ByVal sMailID As String, ByVal path As String, ByVal msgSubject As String, Optional ByRef PopMsg As Boolean = False) As Boolean
        Try
            ' The body text is the same for every mail; only the recipient, subject and attachment
            ' path vary.
            Dim msgText As String = "Please find the attachment"

            ' When blnSendMail_Mapi returns False, this function shows no message of its own.
            If blnSendMail_Mapi(sMailID, msgSubject, msgText, path) = False Then
                PopMsg = True
                Return False
            End If
            PopMsg = False
            Return True
        Catch ex As Exception
            ShowMessage(ex.Message & " Try again Later", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            PopMsg = True
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Setting Handled makes the control ignore the key. Only the two paste chords below are
    ''' blocked, so copy shortcuts still work.
    ''' </summary>
    Public Sub DisableCopy(ByRef e As KeyEventArgs)
        If e.Control = True And e.KeyCode = Keys.V Then e.Handled = True
        'Prevent paste ctrl+v
        If e.Shift = True And e.KeyCode = Keys.Insert Then e.Handled = True
        'Prevent paste shift+Insert
    End Sub

End Module

' Exports a DataTable to a new Excel workbook through late-bound COM automation: a bold header row
' of column names first, then the data filled one column at a time beneath it. The EmpCheck
' argument picks the sheet name and a per-column writing scheme, and some schemes also read the
' shared globals gCurrentFinyear and gCurrentFormCode. Chosen cells are stored as text with a
' leading apostrophe or passed through lookups (state, ministry, challan month) before being
' written. After the save, Excel is quit and its COM object released on the success path and on
' every handled error path, and the result is reported through ShowMessage. Option Compare Text
' makes every string comparison below case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports DataAccessLayer
Imports System.Runtime.Serialization.Formatters.Binary
Imports ExcelLib
Imports System.Reflection.Emit
Imports System.Runtime.InteropServices
Partial Module modCommon


#Region " Other Function and Procedures "
    ''' <summary>
    ''' foldername is passed as the file name to SaveAs and quoted in the success message; EmpCheck
    ''' selects the sheet name and column rules, and sformcode is not read anywhere in the body.
    ''' </summary>
    Public Sub ExportToExcel(objDT As DataTable, foldername As String, Optional EmpCheck As Int32 = 0, Optional sformcode As String = "")
        ' Declared as Object so that, with Option Strict Off, every Excel member call below is
        ' resolved at run time and no Excel interop reference is needed.
        Dim vMyExcel As Object = Nothing
        Try
            ' CreateObject starts Excel through its registered ProgID and throws when Excel is not
            ' registered on the machine.
            vMyExcel = CreateObject("Excel.Application")
        Catch e As Exception
            ' After this message vMyExcel is still Nothing, so the guard below also shows the
            ' not-installed notice and returns.
            ShowMessage(e.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

        Try
            ' orownum is used as the DataTable column index, and currentrownum holds the sheet
            ' column in the header loop but the sheet row in the data loop.
            Dim orownum As Integer
            Dim ocolumn As Integer
            Dim i As Integer
            Dim excelpath As String
            Dim currentrownum As Integer
            Dim j As String
            j = foldername

            ' Covers both a failed CreateObject and a call that returned nothing; no workbook is
            ' created in either case.
            If vMyExcel Is Nothing Then
                ShowMessage("It appears that Excel is not installed on this machine or there is some issue in Excel installation.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If


            ' This inner handler sorts Excel failures by message text so that each path still
            ' quits and releases the COM object.
            Try
                With vMyExcel
                    'Start a new workbook in Excel    
                    .SheetsInNewWorkbook = 1
                    ' SheetsInNewWorkbook was set to 1 just before, so the new workbook has a
                    ' single sheet, and that sheet is the one named and filled below.
                    .Workbooks.Add()
                    'Add data to cells of the first worksheet in the new workbook
                    .Worksheets(1).Select()
                    ' EmpCheck 1 and 2 share a sheet name; 0, 6 and any value not listed keep the
                    ' default name Excel assigns.
                    If EmpCheck = 1 Then
                        .Worksheets(1).Name = "DeducteeMaster"
                    ElseIf EmpCheck = 2 Then
                        .Worksheets(1).Name = "DeducteeMaster"
                    ElseIf EmpCheck = 3 Then
                        .Worksheets(1).Name = "DeducteeTransactions"
                    ElseIf EmpCheck = 4 Then
                        .Worksheets(1).Name = "OrganizationMaster"
                    ElseIf EmpCheck = 5 Then
                        .Worksheets(1).Name = "Deposit"
                    ElseIf EmpCheck = 7 Then
                        .Worksheets(1).Name = "FDUsersData"
                    End If

                    ' The header loop maps DataTable column index 0 to sheet cell (1,1), index 1
                    ' to (1,2), and so on.
                    currentrownum = 1
                    For orownum = 0 To objDT.Columns.Count - 1
                        ' The bracketing groups as (name match And year > 2017) And year < 2023,
                        ' so an integer year from 2018 to 2022 relabels the column; with 2020 the
                        ' header reads Health&ECAmt, with 2023 it keeps ECAmtUser.
                        If (objDT.Columns(orownum).ColumnName = "ECAmtUser" And gCurrentFinyear > 2017) And gCurrentFinyear < 2023 Then
                            .cells(1, currentrownum).value = "Health&ECAmt"
                        ElseIf (objDT.Columns(orownum).ColumnName = "Education Cess" And gCurrentFinyear > 2017) Then
                            .cells(1, currentrownum).value = "Health&EducationCess"
                        Else
                            .cells(1, currentrownum).value = objDT.Columns(orownum).ColumnName
                        End If

                        ' Setting EntireRow bold on each pass reapplies bold to all of row 1,
                        ' header cells included.
                        .cells(1, currentrownum).EntireRow.Font.Bold = True
                        currentrownum = currentrownum + 1
                    Next
                    ' Data is written column by column, and ocolumn is always orownum + 1; for
                    ' example DataTable column 8 lands in sheet column 9.
                    currentrownum = 2
                    ocolumn = 1
                    For orownum = 0 To objDT.Columns.Count - 1
                        ' EmpCheck 6 starts data at row 3, leaving row 2 blank; every other mode
                        ' starts at row 2, so DataTable row i lands on sheet row i + 2.
                        If (EmpCheck = 6) Then
                            currentrownum = 3
                        Else
                            currentrownum = 2
                        End If

                        ' Each EmpCheck test below is a separate If, but each one checks a
                        ' different value, so at most one block writes a cell; an EmpCheck outside
                        ' 0 to 7 writes only the header row.
                        For i = 0 To objDT.Rows.Count - 1
                            If (EmpCheck = 4) Then
                                ' Sheet column 9 is DataTable column 8, which holds a numeric
                                ' state code in this mode.
                                If (ocolumn = 9) Then
                                    Dim objState As New GenricClass.State
                                    Dim ishowstatecode As Integer
                                    ' A zero code leaves the cell blank; otherwise the code is
                                    ' turned into an export order by GetStateOrderForExport, and
                                    ' Getstate maps that order to the text written.
                                    If objDT.Rows(i).ItemArray(orownum) <> 0 Then
                                        ishowstatecode = DataAccessLayer.ClsDLDeductee.GetStateOrderForExport(CInt(objDT.Rows(i).ItemArray(orownum)))
                                        .Cells(currentrownum, ocolumn).Value = objState.Getstate(ishowstatecode)
                                    Else
                                        .Cells(currentrownum, ocolumn).Value = ""
                                    End If
                                ElseIf (ocolumn = 23) Then
                                    Dim objministry As New GenricClass.Ministry

                                    ' An empty value is copied as is; any other value is passed to
                                    ' GetMinisterName and its result is written instead.
                                    If objDT.Rows(i).ItemArray(orownum) = "" Then
                                        .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                    Else
                                        .Cells(currentrownum, ocolumn).Value = objministry.GetMinisterName(objDT.Rows(i).ItemArray(orownum))
                                    End If
                                Else
                                    .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                End If
                            End If
                            ' In this mode every branch ends by writing the raw value, so sheet
                            ' columns 10 and 11 end up the same as the rest.
                            If (EmpCheck = 1) Then
                                If (ocolumn = 10) Then
                                    .Cells(currentrownum, ocolumn).Value = "15-Mar-2000"
                                    .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                ElseIf (ocolumn = 11) Then
                                    .Cells(currentrownum, ocolumn).Value = "15-Mar-2000"
                                    .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                Else
                                    .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                End If
                            End If
                            If (EmpCheck = 2) Then

                                .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                            End If
                            ' This mode's layout depends on the financial year and, from 2013 on,
                            ' on the global gCurrentFormCode.
                            If (EmpCheck = 3) Then

                                Dim icurrentfinyear As Integer
                                icurrentfinyear = gCurrentFinyear
                                If (icurrentfinyear >= 2013) Then
                                    Dim str As String
                                    str = gCurrentFormCode
                                    Select Case str
                                        Case "27EQ"
                                            ' Under form code 27EQ, sheet column 15 is stored as
                                            ' text; under every other code it is column 14.
                                            If (ocolumn = 6) Then
                                                .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                            ElseIf (ocolumn = 7) Then

                                                .Cells(currentrownum, ocolumn).Value = "15-Mar-2000"
                                                .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                            ElseIf (ocolumn = 15) Then
                                                ' A leading apostrophe makes Excel keep the cell as
                                                ' literal text, so digit strings keep leading zeros
                                                ' and are not turned into numbers or dates.
                                                .Cells(currentrownum, ocolumn).Value = "'" & Convert.ToString(objDT.Rows(i).ItemArray(orownum))
                                            Else
                                                .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                            End If
                                        Case Else
                                            If (ocolumn = 14) Then
                                                .Cells(currentrownum, ocolumn).Value = "'" & Convert.ToString(objDT.Rows(i).ItemArray(orownum))
                                            Else
                                                .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                            End If

                                    End Select
                                Else
                                    If (ocolumn = 6) Then

                                        .Cells(currentrownum, ocolumn).Value = "15-Mar-2000"
                                        .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                    ElseIf (ocolumn = 7) Then
                                        .Cells(currentrownum, ocolumn).Value = "15-Mar-2000"
                                        .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                    Else
                                        .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)

                                    End If
                                End If

                            End If
                            ' The text and challan-month columns shift with the year: from 2013
                            ' they are sheet columns 13 and 14, before that 12 and 13, with column
                            ' 2 handled the same in both.
                            If (EmpCheck = 5) Then
                                Dim icurrentfinyear As Integer
                                icurrentfinyear = gCurrentFinyear
                                If (icurrentfinyear >= 2013) Then
                                    If (ocolumn = 13) Then
                                        If (gCurrentFinyear >= 2013) Then
                                            .Cells(currentrownum, ocolumn).Value = "'" & Convert.ToString(objDT.Rows(i).ItemArray(orownum))
                                        Else
                                            .Cells(currentrownum, ocolumn).Value = "15-Mar-2000"
                                            .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                        End If
                                    ElseIf (ocolumn = 14) Then

                                        ' The number format is cleared before the
                                        ' apostrophe-prefixed text is written, so the cell shows
                                        ' the value exactly as given.
                                        .Cells(currentrownum, ocolumn).NumberFormat = ""
                                        .Cells(currentrownum, ocolumn).Value = "'" & Convert.ToString(objDT.Rows(i).ItemArray(orownum))
                                    ElseIf (ocolumn = 2) Then
                                        ' The length is used as a condition under late binding, so
                                        ' a non-zero length counts as True; empty values give a
                                        ' blank cell and all others go through GetChallanMonth.
                                        If (Len(objDT.Rows(i).ItemArray(orownum).ToString)) Then
                                            .Cells(currentrownum, ocolumn).Value = GetChallanMonth(objDT.Rows(i).ItemArray(orownum))
                                        Else
                                            .Cells(currentrownum, ocolumn).Value = ""
                                        End If

                                    Else
                                        ' This test uses the zero-based DataTable index rather
                                        ' than ocolumn, so orownum 10 is sheet column 11 and
                                        ' orownum 16 is sheet column 17.
                                        If (orownum = 11 Or orownum = 10 Or orownum = 14 Or orownum = 15 Or orownum = 16) Then
                                            .Cells(currentrownum, ocolumn).Value = "'" & Convert.ToString(objDT.Rows(i).ItemArray(orownum))
                                        Else
                                            .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                        End If

                                    End If
                                Else

                                    ' For years before 2013 the layout sits one column to the left
                                    ' of the block above: 12 and 13 replace 13 and 14.
                                    If (ocolumn = 12) Then
                                        If (gCurrentFinyear >= 2013) Then
                                            .Cells(currentrownum, ocolumn).Value = "'" & Convert.ToString(objDT.Rows(i).ItemArray(orownum))
                                        Else
                                            .Cells(currentrownum, ocolumn).Value = "15-Mar-2000"
                                            .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                        End If
                                    ElseIf (ocolumn = 13) Then

                                        .Cells(currentrownum, ocolumn).NumberFormat = ""
                                        .Cells(currentrownum, ocolumn).Value = "'" & Convert.ToString(objDT.Rows(i).ItemArray(orownum))
                                    ElseIf (ocolumn = 2) Then
                                        If (Len(objDT.Rows(i).ItemArray(orownum).ToString)) Then
                                            .Cells(currentrownum, ocolumn).Value = GetChallanMonth(objDT.Rows(i).ItemArray(orownum))
                                        Else
                                            .Cells(currentrownum, ocolumn).Value = ""
                                        End If
                                    Else
                                        ' Again zero-based: orownum 9, 10, 13, 14 and 15 are sheet
                                        ' columns 10, 11, 14, 15 and 16 and are stored as text.
                                        If (orownum = 10 Or orownum = 9 Or orownum = 13 Or orownum = 14 Or orownum = 15) Then
                                            .Cells(currentrownum, ocolumn).Value = "'" & Convert.ToString(objDT.Rows(i).ItemArray(orownum))
                                        Else
                                            .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                                        End If
                                    End If
                                End If
                            End If
                            If (EmpCheck = 7) Then

                                .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)

                            End If
                            ' EmpCheck 0, the default, and 6 copy every value unchanged; they
                            ' differ only in the starting row.
                            If (EmpCheck = 6 Or EmpCheck = 0) Then
                                .Cells(currentrownum, ocolumn).Value = objDT.Rows(i).ItemArray(orownum)
                            End If

                            ' Moves to the next sheet row for the next DataTable row within the
                            ' same column.
                            currentrownum = currentrownum + 1
                        Next
                        ' Moves to the next sheet column once every row of the current DataTable
                        ' column is written.
                        ocolumn = ocolumn + 1
                    Next

                    ' Mid reads the last character of the folder text, and a backslash is appended
                    ' only when it is missing.
                    If Mid(j, j.Length, 1) <> "\" Then
                        j = j + "\"
                    End If

                    excelpath = j + "Excel.csv"

                    'Save the Workbook and quit Excel    
                    .ActiveWorkbook.SaveAs(FileName:=foldername, FileFormat:=-4143, CreateBackup:=False)
                End With
                ' Quitting and then releasing the COM reference lets the Excel process exit
                ' instead of lingering after the export.
                vMyExcel.Quit()
                If Marshal.IsComObject(vMyExcel) Then Marshal.ReleaseComObject(vMyExcel)
                vMyExcel = Nothing
                ShowMessage("Data exported to Excel Succesfully in '" + foldername + "'", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Catch e As Exception
                ' Only this branch writes to the log through Clslogger; it releases Excel without
                ' showing the user a message.
                If e.Message.Contains("Exception from HRESULT: 0x800A03EC") Then
                    Clslogger.LogInfo(e)
                    vMyExcel.Quit()
                    If Marshal.IsComObject(vMyExcel) Then Marshal.ReleaseComObject(vMyExcel)
                    vMyExcel = Nothing
                ElseIf e.Message.Contains("SaveAs method of Workbook class failed") Then
                    vMyExcel.Quit()
                    Marshal.ReleaseComObject(vMyExcel)
                    vMyExcel = Nothing
                ElseIf e.Message.Contains("Cannot access") Then
                    vMyExcel.Quit()
                    If Marshal.IsComObject(vMyExcel) Then Marshal.ReleaseComObject(vMyExcel)
                    vMyExcel = Nothing
                    ShowMessage("This file already opend. Please close file first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Else
                    ' Any other failure goes through getErrorMsg before Excel is quit and
                    ' released.
                    getErrorMsg()
                    vMyExcel.Quit()
                    If Marshal.IsComObject(vMyExcel) Then Marshal.ReleaseComObject(vMyExcel)
                    vMyExcel = Nothing
                End If
            End Try
        Catch e As Exception
            ' Reached by any exception the inner handler lets escape, including one raised while
            ' quitting Excel there, and the user sees the same not-installed notice.
            ShowMessage("It appears that Excel is not installed on this machine or there is some issue in Excel installation.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

#End Region
End Module

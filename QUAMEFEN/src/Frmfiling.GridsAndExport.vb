' Finds and opens the generated PDF for the current return, builds the numbered row-header arrays
' for the challan and deductee grids, and exports the three grids to Excel. The export works
' through late-bound COM: ExportToExcel first checks the Excel version with CheckExcelVersion,
' then maps each tab page by its name to one grid and has ExpData write that grid into a
' worksheet. The code relies on shared state defined elsewhere, such as sreturnform,
' gCurrentFinyear, drive, finyear, qtr and filepath. Option Compare Text makes every string "="
' and Select Case match ignore case, including the tab-name and column-name checks below.
Option Compare Text

Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Reflection
Imports System.Security
Imports DataAccessLayer

Partial Public Class Frmfiling
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds the folder drive:\Return\finyear\Q(qtr+1)\OrgName_TAN\form, creating each level that
    ''' is missing, then opens the first PDF found there. It opens the file only if one exists and
    ''' Option1() returns True.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Dim frmrght As New frmrptorganisation
        Dim scurntyr As String
        Dim CurntQtr As String
        Dim Formcode As String
        Dim CurrentFinYear As Integer
        Dim argphypath As String
        FormCode = gCurrentFormCode
        CurrentFinYear = gCurrentFinyear
        ' Takes the last character of the quarter text, so "Q3" gives "3".
        CurntQtr = Strings.Right(ToolStripComboBoxQuarter.Text, 1)
        FromFVU = False
        ' Two-year label, for example a gCurrentFinyear of 2024 gives "2024" & "25" = "202425".
        scurntyr = CStr(gCurrentFinyear) & Strings.Right(CStr(gCurrentFinyear + 1), 2)
        argphypath = gCurrentTaNNo & "_" & gCurrentFormCode & "_" & Strings.Right(ToolStripComboBoxQuarter.Text, 2) & "_" & scurntyr & ".pdf"

        filepath = drive + ":\Return"
        If Not My.Computer.FileSystem.DirectoryExists(filepath) Then
            My.Computer.FileSystem.CreateDirectory(filepath)
        End If
        filepath = filepath + "\" + CStr(finyear)
        If Not My.Computer.FileSystem.DirectoryExists(filepath) Then
            My.Computer.FileSystem.CreateDirectory(filepath)
        End If
        ' The quarter folder is one above qtr, so a qtr of "0" gives the folder "Q1".
        filepath = filepath + "\" + "Q" + CStr(CDbl(qtr) + 1)
        If Not My.Computer.FileSystem.DirectoryExists(filepath) Then
            My.Computer.FileSystem.CreateDirectory(filepath)
        End If
        filepath = filepath + "\" + ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("OrgName", My.Settings.gCurrentOrgID.ToString, "", "", "", "", False, "")).Trim + "_" + ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("TAN", My.Settings.gCurrentOrgID.ToString, "", "", "", "", False, "")).Trim
        If Not My.Computer.FileSystem.DirectoryExists(filepath) Then
            My.Computer.FileSystem.CreateDirectory(filepath)
        End If
        ' From financial year 2026 on, the numeric form codes are turned into form names so the
        ' folder name matches, for example "140" becomes "26Q". Any other value passes through
        ' unchanged.
        If gCurrentFinyear >= 2026 Then
            Select Case sreturnform
                Case "138"
                    sreturnform = "24Q"
                Case "140"
                    sreturnform = "26Q"
                Case "144"
                    sreturnform = "27Q"
                Case "143"
                    sreturnform = "27EQ"
            End Select
        End If
        filepath = filepath + "\" + sreturnform
        Try
            ' This replaces the file name built above with the first PDF in the folder. If the
            ' folder holds no PDF, FirstOrDefault gives Nothing and File.Exists returns False, so
            ' nothing opens. If GetFiles throws, the name built earlier is kept as the candidate.
            argphypath = Directory.GetFiles(filepath, "*.pdf").FirstOrDefault()
            Application.DoEvents()
        Catch ex As Exception

        End Try

        If File.Exists(argphypath) Then
            If Option1() Then
                Try
                    ' Process.Start on a document path opens it with the application registered
                    ' for .pdf. A failure here means no such application is available, so a
                    ' message is shown instead.
                    System.Diagnostics.Process.Start(argphypath)

                Catch ex As Exception
                    ShowMessage("Please install a valid application for these type of files.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns 14 codes counted from a base picked by the form: base+1, base+2 twice, then base+3
    ''' to base+13. For 26Q this gives "401","402","402","403" … "413". An unknown form leaves the
    ''' base at 0, giving "1","2","2" … "13".
    ''' </summary>
    Public Function SetChallanRowHeader(ByRef DR As DataRow) As String()
        Dim RowsHeader() As String

        Try
            Dim intstartrow As Integer = 0
            Select Case sreturnform
                Case "24Q"
                    intstartrow = 300
                Case "26Q"
                    intstartrow = 400
                Case "27Q"
                    intstartrow = 700
                Case "27EQ"
                    intstartrow = 650
            End Select

            RowsHeader = New String() {(intstartrow + 1).ToString(), (intstartrow + 2).ToString(), (intstartrow + 2).ToString(), (intstartrow + 3).ToString(), (intstartrow + 4).ToString(), (intstartrow + 5).ToString(), (intstartrow + 6).ToString(), (intstartrow + 7).ToString(), (intstartrow + 8).ToString(), (intstartrow + 9).ToString(), (intstartrow + 10).ToString(), (intstartrow + 11).ToString(), (intstartrow + 12).ToString(), (intstartrow + 13).ToString()}
        Catch ex As Exception

        End Try
        Return RowsHeader
    End Function

    ''' <summary>
    ''' The base for each form is 13 above the challan base, so deductee codes continue after the
    ''' last challan code (for 24Q the challan codes end at 313). The 23 entries mix blanks, literal
    ''' "0"s and offsets. Offsets 5, 6 and 9 are skipped, and 13 and 14 each appear twice.
    ''' </summary>
    Public Function SetDeducteeRowHeader() As String()
        Dim RowsHeader() As String

        Try

            Dim intstartrow As Integer = 0
            Select Case sreturnform
                Case "24Q"
                    intstartrow = 313
                Case "26Q"
                    intstartrow = 413
                Case "27Q"
                    intstartrow = 713
                Case "27EQ"
                    intstartrow = 663
            End Select

            ' The two branches differ only in the first entry. Val("") returns 0, which becomes
            ' "0", while the older branch keeps "".
            If gCurrentFinyear >= 2013 Then
                RowsHeader = New String() {Val(""), (intstartrow + 1).ToString, "", "", (intstartrow + 2).ToString(), (intstartrow + 3).ToString(), (intstartrow + 4).ToString(), "", "", "", "", "", "0", "0", (intstartrow + 7).ToString(), (intstartrow + 8).ToString(), (intstartrow + 10).ToString(), (intstartrow + 11).ToString(), (intstartrow + 12).ToString(), (intstartrow + 13).ToString(), (intstartrow + 14).ToString(), (intstartrow + 13).ToString(), (intstartrow + 14).ToString()}
            Else
                RowsHeader = New String() {"", (intstartrow + 1).ToString, "", "", (intstartrow + 2).ToString(), (intstartrow + 3).ToString(), (intstartrow + 4).ToString(), "", "", "", "", "", "0", "0", (intstartrow + 7).ToString(), (intstartrow + 8).ToString(), (intstartrow + 10).ToString(), (intstartrow + 11).ToString(), (intstartrow + 12).ToString(), (intstartrow + 13).ToString(), (intstartrow + 14).ToString(), (intstartrow + 13).ToString(), (intstartrow + 14).ToString()}
            End If
        Catch ex As Exception

        End Try
        Return RowsHeader
    End Function
    Private Sub PrintWarningFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TstrPrintWarningPage.Click
        WBWarning.ShowPrintDialog()
    End Sub
    Private Sub ToolStripButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonClose.Click
        ' The button does not close the form itself. It only sets IsPageClose and enables Timer1.
        IsPageClose = True
        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Cancels the context menu only when it is opened from a row-header cell, so data cells keep
    ''' their menu. The deductee and salary grids use the same rule.
    ''' </summary>
    Private Sub DataGridViewChallan_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DataGridViewChallan.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Private Sub DataGridViewChallan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridViewChallan.KeyPress
        ' Character code 27 is Escape. Pressing it in any of the three grids closes and disposes
        ' the form.
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    Private Sub DataGridViewDeductee_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DataGridViewDeductee.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Private Sub DataGridViewDeductee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridViewDeductee.KeyPress
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    Private Sub DataGridViewSalary_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DataGridViewSalary.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Private Sub DataGridViewSalary_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataGridViewSalary.KeyPress
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub TlsBtnGetLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsBtnGetLink.Click
        ' Passes the form name, the literal "CSI", the trimmed quarter text and the financial year
        ' setting.
        GETCsiFile(Me.Name, "CSI", Me.ToolStripComboBoxQuarter.Text.Trim, My.Settings.GFiancialYear)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Reuses the PDF-opening handler, so both buttons behave the same.
        ToolStripButton5.PerformClick()
    End Sub

    Private Sub TlExportExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlExportExcel.Click
        ExportToExcel()
    End Sub
    ''' <summary>
    ''' Starts Excel through COM only to read its version string, which is implicitly converted to
    ''' Integer (for example "16.0" becomes 16). It then quits Excel. Any failure, such as Excel not
    ''' being installed, returns 0.
    ''' </summary>
    Private Function CheckExcelVersion() As Integer
        Dim objApplication As Object
        Try
            objApplication = CreateObject("Excel.Application")
            CheckExcelVersion = objApplication.version
            objApplication.Quit()
            releaseObject(objApplication)
            objApplication = Nothing
        Catch ex As Exception
            objApplication = Nothing
            CheckExcelVersion = 0
        End Try

    End Function
    Private Sub ExportToExcel()
        ' A result of 0 (no Excel) or a version below 8 stops the export before any dialog opens.
        If CheckExcelVersion() < 8 Then
            ShowMessage("Either the excel is not installed on your machine or you are using older version. So this feature will work after installing the setup of this application.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Dim savefiledialog As New SaveFileDialog
        Dim sLine As String
        Dim oExcel As Object
        Dim oBook As Object
        Dim oSheet As Object
        Dim oMissing As Object = System.Reflection.Missing.Value
        savefiledialog.Filter = "Excel File (*.Xls)|*.Xls"
        If savefiledialog.ShowDialog() = DialogResult.OK Then
            sLine = savefiledialog.FileName
            Try
                ' An existing file is deleted before SaveAs writes a new one. If the delete fails,
                ' for example because the file is open, the export stops with a message.
                If File.Exists(sLine) Then
                    File.Delete(sLine)
                End If
            Catch ex As Exception
                ShowMessage("File Already Open or File Not Exists.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                releaseObject(oSheet)
                releaseObject(oBook)
                releaseObject(oExcel)
                Exit Sub
            End Try
            Try
                'Ask About the export tabwise of Grid 
                If TabControl1.Pages.Count > 1 Then
                    If ShowMessage("Press 'Yes' to export the all grids. Otherwise press 'No' to export the current grid.", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                        oExcel = CreateObject("Excel.Application")
                        oBook = oExcel.Workbooks.Add(oMissing)
                        ' Each tab name maps to one grid, and tabs with any other name are
                        ' skipped. Each grid gets its own added sheet named after the tab caption,
                        ' next to the default sheets of the new workbook.
                        For Each x As Telerik.WinControls.UI.RadPageViewPage In TabControl1.Pages
                            Select Case x.Name
                                Case "TabPage2"
                                    oSheet = oBook.Worksheets.Add()
                                    oSheet.name = x.Text
                                    ExpData(DataGridViewChallan, oSheet)
                                    oSheet.Columns.AutoFit()
                                Case "TabPage3"
                                    oSheet = oBook.Worksheets.Add()
                                    oSheet.name = x.Text
                                    ExpData(DataGridViewDeductee, oSheet)
                                    oSheet.Columns.AutoFit()
                                Case "TabPage4"
                                    oSheet = oBook.Worksheets.Add()
                                    oSheet.name = x.Text
                                    ExpData(DataGridViewSalary, oSheet)
                                    oSheet.Columns.AutoFit()
                            End Select
                        Next
                        ' From Excel version 12 on, format 56 (xlExcel8) keeps the old .xls
                        ' layout. Older versions use -4143 (xlWorkbookNormal).
                        oBook.SaveAs(sLine, If(Val(oExcel.Version) >= 12, 56, -4143))
                        oBook.Close()
                        oExcel.Quit()
                        releaseObject(oExcel)
                        releaseObject(oBook)
                        releaseObject(oSheet)
                        ShowMessage("File Saved !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If
                ' Single-grid path: the sheet is named after the selected tab. If that tab is none
                ' of the three grid tabs, the sheet is saved empty.
                oExcel = CreateObject("Excel.Application")
                oBook = oExcel.Workbooks.Add(oMissing)
                oSheet = oBook.Worksheets.Add()
                oSheet.name = TabControl1.SelectedPage.Text
                Select Case TabControl1.SelectedPage.Name
                    Case "TabPage2"
                        ExpData(DataGridViewChallan, oSheet)
                    Case "TabPage3"
                        ExpData(DataGridViewDeductee, oSheet)
                    Case "TabPage4"
                        ExpData(DataGridViewSalary, oSheet)
                End Select
                oSheet.Columns.AutoFit()
                oBook.SaveAs(sLine, If(Val(oExcel.Version) >= 12, 56, -4143))
                oBook.Close()
                oExcel.Quit()
                releaseObject(oExcel)
                releaseObject(oBook)
                releaseObject(oSheet)
                ShowMessage("File Saved !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Catch Exp As Exception
                ' Closes the workbook without saving and quits Excel, each in its own Try so one
                ' failure does not skip the rest, then releases every COM reference.
                getErrorMsg()
                Try
                    If oBook IsNot Nothing Then oBook.Close(False)
                Catch
                End Try
                Try
                    If oExcel IsNot Nothing Then oExcel.Quit()
                Catch
                End Try
                releaseObject(oSheet)
                releaseObject(oBook)
                releaseObject(oExcel)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Writes the header text of each visible column to row 1, then each grid row K to Excel row
    ''' K+2. Hidden columns are left out of both. For example, with columns A visible, B hidden and
    ''' C visible, A and C land in Excel columns 1 and 2.
    ''' </summary>
    Private Sub ExpData(ByRef Dgv As Telerik.WinControls.UI.RadGridView, ByRef xlWorkSheet As Object)
        ' Any error on a single cell is ignored and the export goes on with the next statement.
        On Error Resume Next
        Dim K As Integer
        Dim i As Integer
        Dim l As Integer
        K = 1
        For i = 0 To Dgv.ColumnCount - 1
            If Dgv.Columns.Item(i).IsVisible Then
                xlWorkSheet.Cells(1, K) = Dgv.Columns.Item(i).HeaderText
                K = K + 1
            End If
        Next
        For K = 0 To Dgv.RowCount - 1
            l = 1
            For i = 0 To Dgv.ColumnCount - 1
                If Dgv.Columns.Item(i).IsVisible Then
                    ' Blank cells are not written, but l still advances below, so later values
                    ' stay under their own headers.
                    If Len(Dgv.Rows(K).Cells(i).Value.ToString().Trim) > 0 And Dgv.Rows(K).Cells(i).Value IsNot Nothing Then
                        If Dgv.Columns.Item(i).Name = "Date on which tax deposited" Or _
                        Dgv.Columns.Item(i).Name = "Date of Payment/Credit" Or _
                        Dgv.Columns.Item(i).Name = "Date of Deduction" Or _
                        Dgv.Columns.Item(i).Name = "DateofJoining" Or _
                        Dgv.Columns.Item(i).Name = "RetirementDate" Or _
                        Dgv.Columns.Item(i).Name = "DateofBirth" Then
                            ' Date columns are converted to DateTime so Excel gets date values
                            ' instead of text. The name match ignores case because of Option
                            ' Compare Text.
                            xlWorkSheet.Cells(K + 2, l) = Convert.ToDateTime(Dgv.Rows(K).Cells(i).Value.ToString())
                        Else
                            xlWorkSheet.Cells(K + 2, l) = Dgv.Rows(K).Cells(i).Value.ToString()
                        End If
                    End If
                    l = l + 1
                End If
            Next
        Next
    End Sub
End Class

' Builds a summary grid of filing defaults and exports the detailed defect lists to an Excel
' workbook through late-bound COM. AutoCheckDefault fills DGV with section labels and counts taken
' from form-level fields and tables, and enables btnExport only when at least one defect list is
' non-empty. btnExport_Click creates Excel with CreateObject and adds one worksheet per entry in
' sExportDefault. It hands each sheet to ExpData with the table that matches the entry, then saves
' the workbook and opens it. Option Compare Text makes every string comparison here
' case-insensitive, including the Select Case on sheet names and the column-name checks.
Option Compare Text

Imports System.IO
Imports System.IO.Compression
Imports Newtonsoft.Json.Linq
Imports Telerik.WinControls.UI
Imports System.Text.RegularExpressions

Partial Public Class Frmfiling
    Inherits Telerik.WinControls.UI.RadForm

#Region "Default sheet tab function"

    ''' <summary>
    ''' Copies the visible columns of a DataGridView into a worksheet, with headers in row 1 and
    ''' data from row 2. On Error Resume Next makes any failing cell write be skipped while the
    ''' loops continue. One example is a date column value that Convert.ToDateTime cannot parse.
    ''' </summary>
    Private Sub ExpData(ByRef Dgv As DataGridView, ByRef xlWorkSheet As Object)
        'Create column header
        On Error Resume Next
        ' k is the next free sheet column, so hidden grid columns leave no gaps. With visible
        ' columns 0, 2 and 3, the headers land in sheet columns 1, 2 and 3.
        Dim k As Integer = 1
        For i = 0 To Dgv.ColumnCount - 1
            If Dgv.Columns(i).Visible = True Then
                xlWorkSheet.Cells(1, k) = Dgv.Columns(i).HeaderText
                k += 1
            End If
        Next i

        ' Grid row k goes to sheet row k + 2, because row 1 holds the headers.
        For k = 0 To Dgv.RowCount - 1
            Dim n As Integer = 1
            For i = 0 To Dgv.ColumnCount - 1
                If Dgv.Columns(i).Visible = True Then
                    If Len(Dgv.Item(i, k).Value.ToString.Trim) > 0 And Dgv.Item(i, k).Value IsNot Nothing Then
                        ' These named columns are written as DateTime values rather than text, so
                        ' Excel stores real dates in them.
                        If Dgv.Columns(i).Name = "Date on which tax deposited" Or Dgv.Columns(i).Name = "Date of Payment/Credit" Or Dgv.Columns(i).Name = "Date of Deduction" Or Dgv.Columns(i).Name = "DateofJoining" Or Dgv.Columns(i).Name = "RetirementDate" Or Dgv.Columns(i).Name = "DateofBirth" Then
                            xlWorkSheet.Cells(k + 2, n) = Convert.ToDateTime(Dgv.Item(i, k).Value.ToString)
                        Else
                            xlWorkSheet.Cells(k + 2, n) = Dgv.Item(i, k).Value.ToString
                        End If
                    End If
                    ' n advances for every visible column even when the cell was blank and not
                    ' written. This keeps each value under its own header.
                    n += 1
                End If
            Next i
        Next

    End Sub

    ''' <summary>
    ''' Lays out a fixed 15-row summary in DGV with four sections: PAN status, delay payment,
    ''' challan status and short deduction. Each section has a dark-red title row, a blue label row
    ''' and an underlined blue value row. Rows 3, 7 and 11 stay empty as separators.
    ''' </summary>
    Private Sub AutoCheckDefault()
        Try

            With DGV
                Dim style1, style2, style3, style4 As New DataGridViewCellStyle
                Dim p As Padding
                style1.Alignment = DataGridViewContentAlignment.MiddleLeft
                style3.Alignment = DataGridViewContentAlignment.MiddleCenter
                style4.Alignment = DataGridViewContentAlignment.MiddleLeft
                p.Left = 10
                style1.BackColor = Color.FromArgb(230, 232, 235)
                style1.SelectionBackColor = Color.FromArgb(230, 232, 235)
                style1.ForeColor = Color.DarkRed
                style1.SelectionForeColor = Color.DarkRed
                style2.Alignment = DataGridViewContentAlignment.MiddleLeft
                style2.BackColor = Color.FromArgb(255, 255, 255) 'Color.LightBlue
                style2.SelectionBackColor = Color.FromArgb(255, 255, 255)
                style2.Padding = p
                style3.ForeColor = Color.Maroon
                style3.SelectionForeColor = Color.Maroon
                ' Setting RowCount first is required, because the code below addresses rows 0 to
                ' 14 by index.
                .RowCount = 15
                style4.BackColor = Color.FromArgb(230, 232, 235)
                style4.SelectionBackColor = Color.FromArgb(230, 232, 235)
                style4.ForeColor = Color.DarkRed
                style4.SelectionForeColor = Color.DarkRed
                .Rows(0).Cells(0).Value = "Pan Status"
                .Rows(0).Cells(0).Style.ForeColor = Color.DarkRed
                .Rows(1).Cells(0).Value = "Valid Pan no. "
                .Rows(1).Cells(0).Style.ForeColor = Color.Blue
                .Rows(1).Cells(1).Value = ""
                .Rows(1).Cells(2).Value = "PANNOTAVBL / PANAPPLIED / PANINVALID "
                .Rows(1).Cells(2).Style.ForeColor = Color.Blue
                ' Valid PANs from transactions and from salary are added into one count. Row 2,
                ' column 2 totals the invalid ones in the same way.
                .Rows(2).Cells(0).Value = validpan + validpanSalary
                .Rows(2).Cells(0).Style.ForeColor = Color.Blue
                .Rows(2).Cells(0).Style.Font = New Font(DGV.Font, FontStyle.Underline)
                ' Each value cell carries a Tag naming its category. Code that reads a cell can
                ' then tell which list the number stands for without parsing its label.
                .Rows(2).Cells(0).Tag = "ValidPans"
                .Rows(2).Cells(1).Value = ""
                .Rows(2).Cells(2).Value = Pannotavbl + PannotavblSalary
                .Rows(2).Cells(2).Style.ForeColor = Color.Blue
                .Rows(2).Cells(2).Style.Font = New Font(DGV.Font, FontStyle.Underline)
                .Rows(2).Cells(2).Tag = "InValidPAN"
                .Rows(4).Cells(0).Value = "Delay Payment"
                .Rows(4).Cells(0).Style.ForeColor = Color.DarkRed
                .Rows(4).Cells(2).Value = ""
                .Rows(5).Cells(0).Value = "Late Deposit Amount "
                .Rows(5).Cells(0).Style.ForeColor = Color.Blue
                .Rows(5).Cells(1).Value = ""
                .Rows(5).Cells(2).Value = "Late Deduction Amount "
                .Rows(5).Cells(2).Style.ForeColor = Color.Blue
                .Rows(5).Cells(3).Value = ""
                .Rows(5).Cells(4).Value = "Total Amount "
                .Rows(5).Cells(4).Style.ForeColor = Color.Blue
                .Rows(6).Cells(0).Value = lateDeposit
                .Rows(6).Cells(0).Style.ForeColor = Color.Blue
                .Rows(6).Cells(0).Style.Font = New Font(DGV.Font, FontStyle.Underline)
                .Rows(6).Cells(0).Tag = "LateDepositAmount"
                .Rows(6).Cells(1).Value = ""
                .Rows(6).Cells(2).Value = Latededuction
                .Rows(6).Cells(2).Style.ForeColor = Color.Blue
                .Rows(6).Cells(2).Style.Font = New Font(DGV.Font, FontStyle.Underline)
                .Rows(6).Cells(2).Tag = "LateDeductionAmount"
                .Rows(6).Cells(3).Value = ""
                ' The total is the sum of the two amounts. For example, 1200 late deposit plus 300
                ' late deduction shows 1500.
                .Rows(6).Cells(4).Value = lateDeposit + Latededuction
                .Rows(6).Cells(4).Style.ForeColor = Color.Blue
                .Rows(6).Cells(4).Style.Font = New Font(DGV.Font, FontStyle.Underline)
                .Rows(6).Cells(4).Tag = "TotalDeductions"
                .Rows(8).Cells(0).Value = "Challan Status "
                .Rows(8).Cells(0).Style.ForeColor = Color.DarkRed
                .Rows(8).Cells(2).Value = ""
                .Rows(9).Cells(0).Value = "Match Challan"
                .Rows(9).Cells(0).Style.ForeColor = Color.Blue
                .Rows(9).Cells(1).Value = ""
                .Rows(9).Cells(2).Value = "UnMatch Challan"
                .Rows(9).Cells(2).Style.ForeColor = Color.Blue
                .Rows(9).Cells(3).Value = ""
                .Rows(9).Cells(4).Value = "Overbooked Challan"
                .Rows(9).Cells(4).Style.ForeColor = Color.Blue
                .Rows(10).Cells(0).Value = ChMatch
                .Rows(10).Cells(0).Style.ForeColor = Color.Blue
                .Rows(10).Cells(0).Style.Font = New Font(DGV.Font, FontStyle.Underline)
                .Rows(10).Cells(0).Tag = "MatchedChallan"
                .Rows(10).Cells(1).Value = ""
                ' Val turns these values into Doubles for display.
                .Rows(10).Cells(2).Value = Val(UNChMatch)
                .Rows(10).Cells(2).Style.ForeColor = Color.Blue
                .Rows(10).Cells(2).Style.Font = New Font(DGV.Font, FontStyle.Underline)
                .Rows(10).Cells(2).Tag = "UnMatchedChallan"
                .Rows(10).Cells(3).Value = ""
                .Rows(10).Cells(4).Value = Val(dtOverBookedChallan.Rows.Count)
                .Rows(10).Cells(4).Style.ForeColor = Color.Blue
                .Rows(10).Cells(4).Style.Font = New Font(DGV.Font, FontStyle.Underline)
                .Rows(10).Cells(4).Tag = "OverBookedChallans"
                .Rows(12).Cells(0).Value = "Short Deduction"
                .Rows(12).Cells(0).Style.ForeColor = Color.DarkRed
                .Rows(13).Cells(0).Value = "Total Amount"
                .Rows(13).Cells(0).Style.ForeColor = Color.Blue
                .Rows(13).Cells(2).Value = "No. of Deductee"
                .Rows(13).Cells(2).Style.ForeColor = Color.Blue
                .Rows(14).Cells(0).Value = Val(ShDeduction)
                .Rows(14).Cells(0).Style.ForeColor = Color.Blue
                .Rows(14).Cells(0).Style.Font = New Font(DGV.Font, FontStyle.Underline)
                .Rows(14).Cells(0).Tag = "ShortDeduction"
                .Rows(14).Cells(2).Value = iNoDedShort
                .Rows(14).Cells(2).Style.ForeColor = Color.Blue
                .Rows(14).Cells(2).Style.Font = New Font(DGV.Font, FontStyle.Underline)
                .Rows(14).Cells(2).Tag = "NoOfDeductee"
            End With
            ' Export is enabled if any one of the six defect sources has entries. When UNChMatch
            ' is 0 and all five tables are empty, the button stays disabled. If an exception
            ' occurs earlier, the grid may be left partly filled and the button keeps its previous
            ' state.
            If UNChMatch > 0 Or dtOverBookedChallan.Rows.Count > 0 Or dtLatePayment.Rows.Count > 0 Or dtInvalidPanSalary.Rows.Count > 0 Or dtInvalidPan.Rows.Count > 0 Or dtShortDeduction.Rows.Count > 0 Then
                btnExport.Enabled = True
            Else
                btnExport.Enabled = False
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "Export Data in XLs"

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' Export runs only when CheckExcelVersion reports 8 or higher. Otherwise the user gets a
        ' message and nothing is created.
        If CheckExcelVersion() >= 8 Then
            Dim filename As String = ""
            Dim xlapp As Object = Nothing
            Dim xlwb As Object = Nothing
            Dim xlwSt As Object = Nothing
            Dim xlwb1 As Object = Nothing
            Dim a As Object = System.Reflection.Missing.Value
            Dim liRowindex As Integer
            liRowindex = 0
            ' The workbook always goes to the same file next to the executable, so each export
            ' replaces the previous one.
            filename = Application.StartupPath & "\DefaultList.xls"
            Try
                'If a file exists with the same name, delete the file.
                If File.Exists(filename) Then
                    ' If the old file cannot be deleted, for example because it is still open in
                    ' Excel, the handler shows a message and stops before starting Excel.
                    File.Delete(filename)
                End If
            Catch ex As Exception
                ShowMessage("File Already Open or File Not Exists.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                releaseObject(xlwSt)
                releaseObject(xlwb)
                releaseObject(xlapp)
                Exit Sub
            End Try
            Try
                'Create an instance of Excel.
                xlapp = CreateObject("Excel.Application")
                ' Passing Missing lets Excel create a workbook with its default sheets.
                xlwb = xlapp.Workbooks.Add(a)
                For k As Integer = 0 To sExportDefault.Count - 1
                    ' Worksheets.Add without arguments inserts the new sheet before the active one
                    ' and makes it active. The sheets therefore end up in the reverse order of
                    ' sExportDefault. An entry that matches no case still adds an unnamed blank
                    ' sheet.
                    xlwSt = xlwb.Worksheets.Add
                    Select Case sExportDefault(k).ToString
                        Case "Invalid Salary Pan"
                            xlwSt.name = "Invalid Salary Pan"
                            ' The False argument and the tab name are passed through to ExpData
                            ' together with the table for this category.
                            ExpData(dtInvalidPanSalary, xlwSt, False, "Invalid Salary Pan")
                        Case "Invalid Transaction Pan"
                            xlwSt.name = "Invalid Transaction Pan"
                            ExpData(dtInvalidPan, xlwSt, False, "Invalid Transaction Pan")
                        Case "Late Payment"
                            xlwSt.name = "Late Payment"
                            ExpData(dtLatePayment, xlwSt, False, "Late Payment")
                        Case "Unmatch Challan"
                            xlwSt.name = "Unmatch Challan"
                            ExpData(Dt1review, xlwSt, False, "Unmatch Challan")
                        Case "Short Deduction"
                            xlwSt.name = "Short Deduction"
                            ExpData(dtShortDeduction, xlwSt, False, "Short Deduction")
                        Case "Overbooked Challan"
                            xlwSt.name = "Overbooked Challan"
                            ExpData(dtOverBookedChallan, xlwSt, False, "Overbooked Challan")
                    End Select
                    xlwSt.Columns.AutoFit()
                Next
                ' The workbook is saved, closed and Excel is quit before the file is opened. This
                ' way the hidden Excel instance no longer holds the file when the shell opens it.
                xlwb.SaveAs(filename)
                xlwb.Close()
                xlapp.Quit()
                If File.Exists(filename) Then
                    Dim proc As New Process()
                    ' The "open" verb opens the file in whatever program the shell has registered
                    ' for .xls files.
                    proc.StartInfo.Verb = "open"
                    proc.StartInfo.FileName = filename
                    proc.Start()
                End If
                filename = ""
                releaseObject(xlapp)
                releaseObject(xlwb)
                releaseObject(xlwSt)
            Catch ex As Exception
                ' On failure, the workbook is closed without saving and Excel is quit. Errors from
                ' that cleanup are ignored, so the COM objects below are still released.
                getErrorMsg()
                Try
                    If xlwb IsNot Nothing Then xlwb.Close(False)
                    If xlapp IsNot Nothing Then xlapp.Quit()
                Catch
                End Try
                releaseObject(xlwSt)
                releaseObject(xlwb)
                releaseObject(xlapp)
            End Try
        Else
            ShowMessage("Either the excel is not installed on your machine or you are using older version. So this feature will work after installing the setup of this application.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Writes a DataTable to a worksheet, with column names in row 1 and data from row 2. All data
    ''' goes in one range assignment instead of one COM call per cell.
    ''' </summary>
    Private Sub DataTableToExcel(ByVal dt As DataTable, ByVal ws As Object, ByVal TabName As String)
        ' VB array bounds are upper bounds, so this array has one more row and one more column
        ' than the table. The target range below takes only the top-left part that matches its
        ' size.
        Dim data(dt.Rows.Count, dt.Columns.Count) As Object
        For i As Integer = 0 To dt.Rows.Count - 1
            For k As Integer = 0 To dt.Columns.Count - 1
                data(i, k) = dt.Rows(i).Item(k)
            Next
        Next
        With ws
            .Name = TabName
            Dim count As Integer = 0
            For Each cl As DataColumn In dt.Columns

                .Cells(1, count + 1) = cl.ColumnName
                count += 1
            Next
            If dt.Rows.Count > 0 Then
                ' The range spans rows 2 to Rows.Count + 1. For example, 3 rows and 4 columns fill
                ' A2:D4. An empty table skips this step and leaves only the header row.
                .Range(.Cells(2, 1), .Cells(dt.Rows.Count + 1, dt.Columns.Count)).Value = data
            End If
        End With
    End Sub

#End Region

End Class

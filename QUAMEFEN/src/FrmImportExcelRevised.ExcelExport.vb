' Handles the import form's error list, back-fills missing sequence numbers, supplies fixed
' deduction lookup lists and exports the error grid to Excel. Validation errors are added to
' dgvErrorList one row at a time, and double-clicking one of those rows reads back its stored row
' number and column name to move the cursor in dgv. The export starts Excel through late-bound
' COM, writes the visible grid columns to a new sheet named from sImpType, saves to a temporary
' file and then moves that file onto the chosen path. Option Compare Text makes every string "="
' and Select Case comparison here case-insensitive.
Option Compare Text
Imports System.IO
Imports Telerik.WinControls.UI
Imports System.Data.OleDb
Imports System.Xml
Imports DataAccessLayer
Partial Public Class FrmImportExcelRevised
    Inherits RadForm

#Region " Add Grid Text"
    ''' <summary>
    ''' Appends one error row: cell 0 holds a running serial equal to the new row count, cell 1 the
    ''' 1-based source row, cell 2 the header, cell 3 the column name and cell 4 the message.
    ''' dgvErrorList_CellDoubleClick reads cells 1 and 3 back, so this layout must stay in step with
    ''' it. For example, RowNo 4 is stored as 5 and later maps back to dgv.Rows(4).
    ''' </summary>
    Private Sub AddGridText(ByVal RowNo As Integer, ByVal ColHeader As String, ByVal ColName As String, ByVal sText As String, ByRef idgv As RadGridView)
        ' Growing RowCount adds a blank row at the end, so every following write targets the last
        ' index.
        idgv.RowCount += 1
        idgv.Rows(idgv.Rows.Count - 1).Cells(0).Value = idgv.Rows.Count
        idgv.Rows(idgv.Rows.Count - 1).Cells(1).Value = RowNo + 1
        idgv.Rows(idgv.Rows.Count - 1).Cells(2).Value = ColHeader
        idgv.Rows(idgv.Rows.Count - 1).Cells(3).Value = ColName
        idgv.Rows(idgv.Rows.Count - 1).Cells(4).Value = sText

    End Sub
#End Region

#Region "Auto Increment "
    ''' <summary>
    ''' Gives a sequence number to each row whose number is null or 0 in three tables, continuing
    ''' from that table's current maximum. Rows that already have a non-zero number keep it. For
    ''' example, AutoNumbers 3, NULL, 7, 0 read in that order give max 7, so the NULL row becomes 8
    ''' and the 0 row becomes 9. Each row is updated by its own query.
    ''' </summary>
    Private Sub AutoIncrement()
        Dim Sql As String
        Dim dt As New DataTable
        Dim i As Integer
        Dim n As Integer
        Dim jj As Integer

        Dim dtg As DataTable
        Sql = "select DeducteeID,AutoNumber from DeducteeMaster"
        dt = ClsDLDataManager.getTable(Sql, True, False)

        ' The maximum is read once, before the loop, and Val turns the scalar result into a
        ' number. The counter then only increases, so numbers handed out in this run cannot
        ' collide with existing ones.
        n = Val(ClsDLDataManager.GetScalarValue("select max(AutoNumber) from DeducteeMaster"))

        If Not IsNothing(dt) Then
            If dt.Rows.Count > 0 Then
                For j As Integer = 0 To dt.Rows.Count - 1
                    ' DBNull is mapped to 0, so null and zero rows are treated the same way and
                    ' both receive a number.
                    If IIf(IsDBNull(dt.Rows(j).Item(1)) = True, 0, dt.Rows(j).Item(1)) = 0 Then
                        n = n + 1
                        ' Single quotes in the key are doubled so that an ID containing an
                        ' apostrophe still forms a valid string literal.
                        Sql = "update DeducteeMaster set AutoNumber = " & n & " where DeducteeID = '" & Convert.ToString(dt.Rows(j).Item(0)).Replace("'", "''") & "'"
                        ClsDLDataManager.executequery(Sql, True)
                    End If
                Next
            End If
        End If
        dtg = New DataTable
        Sql = "select challanid,RowNo from HeadEntryTaxDeposit"
        dtg = ClsDLDataManager.getTable(Sql, True, False)

        ' Same back-fill as above, applied to RowNo and keyed by challanid.
        i = Val(ClsDLDataManager.GetScalarValue("select max(RowNo) from HeadEntryTaxDeposit"))

        If Not IsNothing(dtg) Then
            If dtg.Rows.Count > 0 Then
                For j As Integer = 0 To dtg.Rows.Count - 1

                    If IIf(IsDBNull(dtg.Rows(j).Item(1)) = True, 0, dtg.Rows(j).Item(1)) = 0 Then
                        i = i + 1
                        Sql = "update HeadEntryTaxDeposit set RowNo = " & i & " where challanid = '" & Convert.ToString(dtg.Rows(j).Item(0)).Replace("'", "''") & "'"
                        ClsDLDataManager.executequery(Sql, True)
                    End If
                Next
            End If
        End If
        Dim dttr As New DataTable
        Sql = "select Transactionid,reliefreturn from DeducteeTransactions"
        dttr = ClsDLDataManager.getTable(Sql, True, False)

        ' Same back-fill again, applied to Reliefreturn and keyed by transactionid.
        jj = Val(ClsDLDataManager.GetScalarValue("select max(Reliefreturn) from DeducteeTransactions"))

        If Not IsNothing(dttr) Then
            If dttr.Rows.Count > 0 Then
                For j As Integer = 0 To dttr.Rows.Count - 1

                    If IIf(IsDBNull(dttr.Rows(j).Item(1)) = True, 0, dttr.Rows(j).Item(1)) = 0 Then
                        jj = jj + 1
                        Sql = "update DeducteeTransactions set Reliefreturn = " & jj & " where transactionid = '" & Convert.ToString(dttr.Rows(j).Item(0)).Replace("'", "''") & "'"
                        ClsDLDataManager.executequery(Sql, True)
                    End If
                Next
            End If
        End If
    End Sub

#End Region
#Region "Sections and Descriptions "
    ''' <summary>
    ''' Returns a one-table, one-column DataSet listing three section codes, with rows in the order
    ''' they are added.
    ''' </summary>
    Private Function Section() As DataSet
        Dim ds As New DataSet
        ds.Tables.Add("Section")
        ds.Tables(0).Columns.Add("Section")
        ds.Tables(0).Rows.Add().Item(0) = "80C"
        ds.Tables(0).Rows.Add().Item(0) = "80CCC"
        ds.Tables(0).Rows.Add().Item(0) = "80CCD(1)"
        Return ds
    End Function
    ''' <summary>
    ''' Returns a fixed list of investment descriptions in a table and column both named
    ''' "Description", ending with "Others".
    ''' </summary>
    Private Function Desc() As DataSet
        Dim ds As New DataSet
        ds.Tables.Add("Description")
        ds.Tables(0).Columns.Add("Description")
        ds.Tables(0).Rows.Add().Item(0) = "Recognized Provident Fund"
        ds.Tables(0).Rows.Add().Item(0) = "15 year Public Provident Fud"
        ds.Tables(0).Rows.Add().Item(0) = "10-15 year Post Office CTD a/c"
        ds.Tables(0).Rows.Add().Item(0) = "ULIP of UTI"
        ds.Tables(0).Rows.Add().Item(0) = "Annuity Plan of LIC"
        ds.Tables(0).Rows.Add().Item(0) = "Equity Linked Saving Scheme of MF/UTI"
        ds.Tables(0).Rows.Add().Item(0) = "Notified Pension Fund By MF/UTI"
        ds.Tables(0).Rows.Add().Item(0) = "Home Loan Acccount(National Housing Bank)"
        ds.Tables(0).Rows.Add().Item(0) = "NPF of National Housing Bank"
        ds.Tables(0).Rows.Add().Item(0) = "C/O pur./construction of a new residential house"
        ds.Tables(0).Rows.Add().Item(0) = "Non Commutable Deferred Annuity"
        ds.Tables(0).Rows.Add().Item(0) = "Deferred Annuity By Government"
        ds.Tables(0).Rows.Add().Item(0) = "Notified National Saving Scheme (NSS 1992)"
        ds.Tables(0).Rows.Add().Item(0) = "ULIP of LIC Mutual Fund (Dhanraksha)"
        ds.Tables(0).Rows.Add().Item(0) = "Annuity plan of LIC (Jeevan Dhara)"
        ds.Tables(0).Rows.Add().Item(0) = "Annuity plan of LIC (Jeevan Akshay)"
        ds.Tables(0).Rows.Add().Item(0) = "Group Insurance Scheme"
        ds.Tables(0).Rows.Add().Item(0) = "Approved Superannuation Fund"
        ds.Tables(0).Rows.Add().Item(0) = "Housing Finance Scheme"
        ds.Tables(0).Rows.Add().Item(0) = "Life Insurance Premium"
        ds.Tables(0).Rows.Add().Item(0) = "National saving certificate (VI issue)"
        ds.Tables(0).Rows.Add().Item(0) = "National saving certificate (VII issue)"
        ds.Tables(0).Rows.Add().Item(0) = "National saving certificate (VIII issue)"
        ds.Tables(0).Rows.Add().Item(0) = "National saving certificate (IX issue)"
        ds.Tables(0).Rows.Add().Item(0) = "Investment in Infrastructure bonds/debentures"
        ds.Tables(0).Rows.Add().Item(0) = "Tuition Fees (For 2 children)"
        ds.Tables(0).Rows.Add().Item(0) = "Contribution to New Pension Scheme"
        ds.Tables(0).Rows.Add().Item(0) = "Contribution to Pension Fund"
        ds.Tables(0).Rows.Add().Item(0) = "Employee's/Assessee's cont. towards NPS"
        ds.Tables(0).Rows.Add().Item(0) = "Insurance on life of disable person/suffering from specified disease"
        ds.Tables(0).Rows.Add().Item(0) = "Sukanya Samriddhi Account"
        ds.Tables(0).Rows.Add().Item(0) = "Others"
        Return ds
    End Function
    ''' <summary>
    ''' Returns a fixed list of other deduction sections in a table and column both named
    ''' "OtherSections".
    ''' </summary>
    Private Function OthSection() As DataSet
        Dim ds As New DataSet
        ds.Tables.Add("OtherSections")
        ds.Tables(0).Columns.Add("OtherSections")
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80CCF"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80CCG"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80D"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80DD"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80DDB"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80E"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80EE"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80G"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80GG"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80CCH (Agnipath Scheme)"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80TTA"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80U"
        ds.Tables(0).Rows.Add().Item(0) = "Any other including 80CCD(2) [Employer's cont. to NPS]"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80CCD(1B)"
        Return ds

    End Function
#End Region
#Region "Export to Excel "
    Private Sub btnExportexcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportexcel.Click
        ExportToExcel()
    End Sub
    ''' <summary>
    ''' Starts a hidden Excel instance, reads its Version, then quits and releases it. Late binding
    ''' converts a version string such as "16.0" to the Integer 16. Any failure, including Excel not
    ''' being installed, returns 0.
    ''' </summary>
    Private Function CheckExcelVersion() As Integer
        Dim xlApp As Object ' Work on Excel Application
        Dim version As Integer ' defining varible 
        Try
            xlApp = CreateObject("Excel.Application")
            version = xlApp.version
            xlApp.Quit()
            releaseObject(xlApp)
            xlApp = Nothing
            Return version
        Catch ex As Exception
            xlApp = Nothing
            Return 0
        End Try

    End Function
    Private Sub ExportToExcel()
        ' A threshold of 8 rejects both the 0 returned on failure and any older Excel.
        If CheckExcelVersion() < 8 Then
            ShowMessage("Either the excel is not installed on your machine or you are using older version. So this feature will work after installing the setup of this application.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Return
        End If
        Dim xlsSheet As New SaveFileDialog 'Opens requires dialog box for selecting file for export to excel
        Dim sTitle As String = ""
        Dim oApp As Object = Nothing
        Dim oBooks As Object = Nothing
        Dim oSheets As Object = Nothing
        ' Missing.Value is passed for Workbooks.Add's optional template argument, so Excel creates
        ' its default blank workbook.
        Dim m_objOpt As Object = System.Reflection.Missing.Value
        Dim startRowIndex As Integer = 0
        xlsSheet.Filter = "Excel File (*.Xls)|*.Xls"
        If xlsSheet.ShowDialog() = DialogResult.OK Then
            sTitle = xlsSheet.FileName
            Try
                oApp = CreateObject("Excel.Application")
                Dim oBooksLocal As Object = oApp.Workbooks
                oBooks = oBooksLocal.Add(m_objOpt)
                oSheets = oBooks.Worksheets.Add()

                Dim str As String = ""
                ' Picks the sheet name from the import type. Deductee and Others share "DataBank",
                ' and the deposit and transaction names are prefixed with gCurrentFormCode. If no
                ' case matches, str stays empty.
                Select Case sImpType.ToUpper
                    Case "DEDUCTEE".ToUpper, "Others".ToUpper
                        str = "DataBank"
                    Case "SALARY", "ALLOWANCES", "DEDUCTIONS VIA 80C,80CCC,80CCD", "DEDUCTIONS OTHER VIA"
                        str = sImpType.ToUpper
                    Case "Deposit".ToUpper
                        str = gCurrentFormCode & " Challan Deposit"
                    Case "Transaction".ToUpper
                        str = gCurrentFormCode & " Transaction"
                End Select
                oSheets.name = str
                ExpData(Me.dgvErrorList, oSheets)
                oSheets.Columns.AutoFit()
                ' The temporary name is a 32-hex-digit GUID in the same folder with the same
                ' extension, so the later Move stays inside one directory. A failed save therefore
                ' never touches the user's existing file.
                Dim sTemp As String = IO.Path.Combine(IO.Path.GetDirectoryName(sTitle), Guid.NewGuid().ToString("N") & IO.Path.GetExtension(sTitle))
                ' 56 is Excel's xlExcel8 (.xls) format for Excel 12 and later, and -4143 is
                ' xlWorkbookNormal for earlier versions. Both keep the saved file in the .xls
                ' format the dialog offers.
                oBooks.SaveAs(sTemp, If(Val(oApp.Version) >= 12, 56, -4143))
                oBooks.Close()
                ' Any existing file is removed only once the new workbook has been saved.
                If IO.File.Exists(sTitle) Then
                    IO.File.Delete(sTitle)
                End If
                ' If anything fails between the delete and the move, the Catch block runs and the
                ' workbook remains under its temporary name.
                IO.File.Move(sTemp, sTitle)
                oApp.Quit()
                releaseObject(oApp)
                releaseObject(oBooks)
                releaseObject(oSheets)
                ShowMessage("File Saved !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Catch ex As Exception
                ' Turning off DisplayAlerts stops Excel from showing a save prompt that would
                ' block Quit. Errors raised while quitting are swallowed so that the release calls
                ' still run.
                getErrorMsg()
                Try
                    If oApp IsNot Nothing Then
                        oApp.DisplayAlerts = False
                        oApp.Quit()
                    End If
                Catch
                End Try
                releaseObject(oSheets)
                releaseObject(oBooks)
                releaseObject(oApp)
            End Try
        End If
    End Sub

#End Region
#Region "Export a Grid to Excel"
    ''' <summary>
    ''' Writes a header in sheet row 1 from the visible columns, then writes data from row 2. Kolm
    ''' counts only visible columns, so hidden columns leave no gaps in the sheet. Empty or blank
    ''' cells are left unwritten, but Kolm still advances past them. With SummSheet True the header
    ''' is skipped, yet data still starts at row 2.
    ''' </summary>
    Private Sub ExpData(ByRef srcGrid As RadGridView, ByRef xlWorkSheet As Object, Optional ByVal SummSheet As Boolean = False) 'SubroutinetoExportFromGridview
        ' Any runtime error, such as calling ToString on a Nothing cell value, continues with the
        ' next statement instead of aborting the export.
        On Error Resume Next
        Dim col As Integer
        Dim row As Integer
        Dim Kolm As Integer 'defining varibles for column and row


        If Not SummSheet Then
            col = 1
            For row = 0 To srcGrid.ColumnCount - 1  ' LOOP for writing
                If srcGrid.Columns(row).IsVisible Then
                    ' A grid header of "Row No" in any letter case is written as "Excel Sheet
                    ' Serial No.".
                    xlWorkSheet.Cells(1, col) = IIf(srcGrid.Columns(row).HeaderText.ToString().ToUpper = "ROW NO", "Excel Sheet Serial No.", srcGrid.Columns(row).HeaderText)
                    col = col + 1
                End If
            Next
        End If
        For rw As Integer = 0 To srcGrid.RowCount - 1
            Kolm = 1
            For col = 0 To srcGrid.ColumnCount - 1
                If srcGrid.Columns(col).IsVisible Then
                    If Len(srcGrid.Rows(rw).Cells(col).Value.ToString.Trim) > 0 Then
                        If Not (srcGrid.Rows(rw).Cells(col).Value Is Nothing) Then
                            xlWorkSheet.Cells(rw + 2, Kolm) = srcGrid.Rows(rw).Cells(col).Value.ToString
                        End If
                    End If
                    Kolm = Kolm + 1
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' ReleaseComObject drops the runtime wrapper's reference. Setting obj to Nothing only clears
    ''' this ByVal copy, not the caller's variable. Failures are logged by stack trace, and
    ''' GC.Collect runs on every call through Finally.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            Clslogger.LogInfo(ex.StackTrace)
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
#End Region
#Region "Double Click on Error List"
    ''' <summary>
    ''' Header-row clicks are ignored. Cell 1 holds the 1-based source row, so 1 is subtracted to
    ''' get the dgv index, and cell 3's column name is used as the key into dgv.Columns. A
    ''' non-numeric row value or an unknown column name raises an error that getErrorMsg reports.
    ''' </summary>
    Private Sub dgvErrorList_CellDoubleClick(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles _
       dgvErrorList.CellDoubleClick
        If TypeOf e.Row Is GridViewTableHeaderRowInfo Then Return
        Try
            dgv.CurrentRow = dgv.Rows(CInt(dgvErrorList.Rows(e.RowIndex).Cells(1).Value.ToString()) - 1)
            dgv.CurrentColumn = dgv.Columns(dgvErrorList.Rows(e.RowIndex).Cells(3).Value.ToString)
            dgv.Select()
            dgv.Focus()
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
#End Region
#Region "TextChange"
    ''' <summary>
    ''' Clears the editor whenever its text is not numeric, so an entry such as "12a" is wiped
    ''' rather than trimmed.
    ''' </summary>
    Private Sub txtTAN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim txtSender As RadTextBoxEditorElement = CType(sender, RadTextBoxEditorElement)
        If Not IsNumeric(txtSender.Text) Then
            txtSender.Text = ""
        End If
    End Sub
#End Region

#Region "CellEditor Initialzinf"
    ''' <summary>
    ''' Telerik reuses one editor across cells, so both handlers are removed before KeyPress is
    ''' added back. Without this, each edit would add another subscription and a single key press
    ''' would run the handler several times. The editor is then seeded with the cell's current
    ''' value.
    ''' </summary>
    Private Sub dgv_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles dgv.CellEditorInitialized
        If Not TypeOf e.Column Is GridViewTextBoxColumn Then
            Return
        End If
        Dim textBoxEditor As RadTextBoxEditor = CType(e.ActiveEditor, RadTextBoxEditor)

        If Not textBoxEditor Is Nothing Then
            Dim textBoxElement As RadTextBoxEditorElement = TryCast(textBoxEditor.EditorElement, RadTextBoxEditorElement)
            RemoveHandler textBoxElement.TextChanged, AddressOf txtTAN_TextChanged
            RemoveHandler textBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            If Not dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                textBoxElement.Text = dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
            End If

            AddHandler textBoxElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress

        End If
    End Sub
#End Region

#Region "Cell Formatting"
    ''' <summary>
    ''' An empty first column is filled with the 1-based row index. A decimal cell whose value is
    ''' not numeric is cleared instead of being displayed.
    ''' </summary>
    Private Sub dgv_CellFormatting(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles dgv.CellFormatting
        If e.ColumnIndex = 0 And e.CellElement.Value Is Nothing Then
            dgv.Rows(e.RowIndex).Cells(0).Value = e.RowIndex + 1
        End If
        ' "And" evaluates both operands here, but the null check still guards the ToString call on
        ' the next line because that call sits inside this If.
        If TypeOf e.Column Is GridViewDecimalColumn And Not e.CellElement.Value Is Nothing Then

            If Not IsNumeric(e.CellElement.Value.ToString) Then
                e.CellElement.Value = Nothing
            End If
        End If
    End Sub
#End Region
End Class

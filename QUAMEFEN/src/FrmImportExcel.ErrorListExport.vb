' Collects, shows and exports import validation errors, and backfills sequence numbers and lookup
' lists for the Excel import form. AddGridText writes each error into dgvErrorList. It stores the
' 1-based source row in cell 1 and the target column name in cell 3. dgvErrorList_CellDoubleClick
' reads those two cells back to move the cursor in dgv. ExportToExcel first probes Excel with
' CheckExcelVersion, then writes the error grid with ExpData and frees every late-bound COM object
' through releaseObject. Option Compare Text makes string comparisons here, including the Select
' Case on the import type, case-insensitive.
Option Compare Text

Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Web.Script.Serialization
Imports System.IO
Imports Newtonsoft.Json.Linq

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Grows the grid by one row and fills that new last row. Cell 0 becomes a 1-based serial equal
    ''' to the new row count. Cell 1 turns the 0-based RowNo into a 1-based number, so RowNo 4 is
    ''' shown as 5. ColName must match a dgv column Name, because the double-click handler looks the
    ''' column up by it.
    ''' </summary>
    Private Sub AddGridText(ByVal RowNo As Integer, ByVal ColHeader As String, ByVal ColName As String, ByVal sText As String, ByRef idgv As Telerik.WinControls.UI.RadGridView)
        idgv.RowCount += 1
        idgv.Rows(idgv.Rows.Count - 1).Cells(0).Value = idgv.Rows.Count
        idgv.Rows(idgv.Rows.Count - 1).Cells(1).Value = RowNo + 1
        idgv.Rows(idgv.Rows.Count - 1).Cells(2).Value = ColHeader
        idgv.Rows(idgv.Rows.Count - 1).Cells(3).Value = ColName
        idgv.Rows(idgv.Rows.Count - 1).Cells(4).Value = sText
    End Sub

    ''' <summary>
    ''' Runs three identical passes, one each over DeducteeMaster.AutoNumber,
    ''' HeadEntryTaxDeposit.RowNo and DeducteeTransactions.Reliefreturn. Each pass gives every row
    ''' whose number is null or 0 the next value above the current maximum. Rows that already have a
    ''' nonzero number are left unchanged.
    ''' </summary>
    Private Sub AutoIncrement()
        Dim DeductID As Integer
        Dim dtAutonum As New DataTable
        dtAutonum = DataAccessLayer.ClsDLDataManager.getTable("select DeducteeID,AutoNumber from DeducteeMaster", True, False)
        ' The maximum is read once before the loop and then advanced in memory. If the max is 7
        ' and two rows hold 0, they get 8 and 9 in the order the table returned them.
        DeductID = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("select max(AutoNumber) from DeducteeMaster"))
        If Not IsNothing(dtAutonum) Then
            If dtAutonum.Rows.Count > 0 Then
                For intRow As Integer = 0 To dtAutonum.Rows.Count - 1
                    ' A DBNull number is treated as 0, so null rows are numbered as well.
                    If IIf(IsDBNull(dtAutonum.Rows(intRow).Item(1)), 0, dtAutonum.Rows(intRow).Item(1)) = 0 Then
                        DeductID = DeductID + 1
                        ' The key is quoted with embedded single quotes doubled so it stays inside
                        ' the SQL string literal.
                        Dim sql As String = "update DeducteeMaster set AutoNumber = " & DeductID & " where DeducteeID = '" & Convert.ToString(dtAutonum.Rows(intRow).Item(0)).Replace("'", "''") & "'"
                        DataAccessLayer.ClsDLDataManager.executequery(sql, True)
                    End If
                Next
            End If
        End If

        Dim intID As Integer
        Dim dtAutoNo As New DataTable
        dtAutoNo = DataAccessLayer.ClsDLDataManager.getTable("select challanid,RowNo from HeadEntryTaxDeposit", True, False)
        intID = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("select max(RowNo) from HeadEntryTaxDeposit"))
        If Not IsNothing(dtAutoNo) Then
            If dtAutoNo.Rows.Count > 0 Then
                For intRow As Integer = 0 To dtAutoNo.Rows.Count - 1
                    If IIf(IsDBNull(dtAutoNo.Rows(intRow).Item(1)), 0, dtAutoNo.Rows(intRow).Item(1)) = 0 Then
                        intID = intID + 1
                        Dim sql As String = "update HeadEntryTaxDeposit set RowNo = " & intID & " where challanid = '" & Convert.ToString(dtAutoNo.Rows(intRow).Item(0)).Replace("'", "''") & "'"
                        DataAccessLayer.ClsDLDataManager.executequery(sql, True)
                    End If
                Next
            End If
        End If

        Dim intReliefReturnID As Integer
        Dim dtAuto As New DataTable
        dtAuto = DataAccessLayer.ClsDLDataManager.getTable("select Transactionid,reliefreturn from DeducteeTransactions", True, False)
        intReliefReturnID = Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("select max(Reliefreturn) from DeducteeTransactions"))
        If Not IsNothing(dtAuto) Then
            If dtAuto.Rows.Count > 0 Then
                For intRow As Integer = 0 To dtAuto.Rows.Count - 1
                    If IIf(IsDBNull(dtAuto.Rows(intRow).Item(1)), 0, dtAuto.Rows(intRow).Item(1)) = 0 Then
                        intReliefReturnID = intReliefReturnID + 1
                        Dim sql As String = "update DeducteeTransactions set Reliefreturn = " & intReliefReturnID & " where transactionid = '" & Convert.ToString(dtAuto.Rows(intRow).Item(0)).Replace("'", "''") & "'"
                        DataAccessLayer.ClsDLDataManager.executequery(sql, True)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns a one-table, one-column DataSet whose table and column share the name Section, with
    ''' three rows in fixed order.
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
    ''' Builds the fixed list of deduction descriptions as a single-column DataSet, with rows in the
    ''' order added.
    ''' </summary>
    Private Function Desc() As DataSet
        Dim ds As New DataSet
        ds.Tables.Add("Description")
        ds.Tables(0).Columns.Add("Description")
        ds.Tables(0).Rows.Add().Item(0) = "Statuatory Provident Fund"
        ds.Tables(0).Rows.Add().Item(0) = "Recognized Provident Fund"
        ds.Tables(0).Rows.Add().Item(0) = "15 year Public Provident Fund"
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
    ''' Builds the other-sections list, and its length depends on gCurrentFinyear. Before 2018 it
    ''' has 15 rows and 2018 adds 80GGC for 16. From 2019 to 2022, 80EEA and 80EEB bring it to 18,
    ''' and from 2023 the two 80CCH entries make 20.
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
        If gCurrentFinyear >= 2019 Then
            ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80EEA"
            ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80EEB"
        End If
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80G"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80GG"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80TTA"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80TTB"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80U"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80GGA"
        If gCurrentFinyear >= 2018 Then
            ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80GGC"
        End If
        ds.Tables(0).Rows.Add().Item(0) = "Any other including 80CCD(2) [Employer's cont. to NPS]"
        ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80CCD(1B)"
        If gCurrentFinyear >= 2023 Then
            ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80CCH (Agnipath Scheme)"
            ds.Tables(0).Rows.Add().Item(0) = "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"
        End If
        Return ds
    End Function

    Private Sub btnExportexcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportexcel.Click
        ExportToExcel()
    End Sub

    ''' <summary>
    ''' Starts an Excel instance only to read its Version, then quits and releases it. Any failure,
    ''' such as Excel not being registered for COM, returns 0.
    ''' </summary>
    Private Function CheckExcelVersion() As Integer
        Try
            Dim objXL As Object
            objXL = CreateObject("Excel.Application")
            Dim ver As Integer = objXL.version
            objXL.Quit()
            releaseObject(objXL)
            objXL = Nothing
            Return ver
        Catch ex As Exception
            Dim objXL As Object
            objXL = Nothing
            Return 0
        End Try
    End Function

    Private Sub ExportToExcel()
        ' A result of 0 from a failed probe also falls below 8, so both missing Excel and a low
        ' version reach the same message.
        If CheckExcelVersion() < 8 Then
            ShowMessage("Either the excel is not installed on your machine or you are using older version. So this feature will work after installing the setup of this application.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Dim ofdexcel As New SaveFileDialog

        Dim filename As String = ""
        Dim applicationxls As Object = Nothing
        Dim objbook As Object = Nothing
        Dim objsheet As Object = Nothing
        Dim oMissing As Object = System.Reflection.Missing.Value
        Dim cnt As Integer = 0

        ofdexcel.Filter = "Excel File (*.Xls)|*.Xls"
        If ofdexcel.ShowDialog = DialogResult.OK Then
            filename = ofdexcel.FileName
            ' An existing file at the chosen path is removed first so SaveAs writes a fresh file.
            If System.IO.File.Exists(filename) = True Then
                System.IO.File.Delete(filename)
            End If
            Try
                applicationxls = CreateObject("Excel.Application")
                objbook = applicationxls.Workbooks.Add(oMissing)
                objsheet = objbook.Worksheets.Add()
                Dim sName As String = ""
                ' Picks the worksheet name from sImpType. Several import types map to their own
                ' text or get the current form code as a prefix, and any other type leaves sName
                ' empty.
                Select Case sImpType.ToUpper
                    Case "DEDUCTEE".ToUpper, "Others".ToUpper
                        sName = "DataBank"

                    Case "SALARY", "ALLOWANCES", "DEDUCTIONS VIA 80C,80CCC,80CCD", "DEDUCTIONS OTHER VIA", "LANDLORD DETAILS", "LENDER DETAILS", "SUPERANNUATION FUND"
                        sName = sImpType

                    Case "Deposit".ToUpper
                        sName = gCurrentFormCode & " Challan Deposit"

                    Case "Transaction".ToUpper
                        sName = gCurrentFormCode & " Transaction"

                    Case "DEDUCTEE15G"
                        sName = "DEDUCTEE15G"

                    Case "DEDUCTEE15H"
                        sName = "DEDUCTEE15H"

                    Case "FORM 15GH"
                        sName = "FORM 15GH"

                    Case "FORM 15GH DETAIL"
                        sName = "FORM 15GH DETAIL"

                End Select
                objsheet.name = sName

                ' Passing False makes ExpData write the header row, so the data starts on sheet
                ' row 2.
                ExpData(dgvErrorList, objsheet, False)

                objsheet.Columns.AutoFit()

                ' The explicit format argument is passed only when the running Excel reports
                ' version 12 or higher. Older versions save with their default format.
                If Val(applicationxls.Version) >= 12 Then
                    objbook.SaveAs(filename, 56)
                Else
                    objbook.SaveAs(filename)
                End If
                objbook.Close()
                applicationxls.Quit()

                releaseObject(applicationxls)
                releaseObject(objbook)
                releaseObject(objsheet)
                ShowMessage("File Saved !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Catch ex As Exception
                ' Each cleanup call has its own Try, so a failing Close still lets Quit and the
                ' COM releases run.
                getErrorMsg()
                Try
                    If objbook IsNot Nothing Then objbook.Close(False)
                Catch
                End Try
                Try
                    If applicationxls IsNot Nothing Then applicationxls.Quit()
                Catch
                End Try
                releaseObject(objsheet)
                releaseObject(objbook)
                releaseObject(applicationxls)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies visible grid columns to the worksheet. x counts Excel columns separately from grid
    ''' column i, so hidden columns leave no gaps. For example, if grid columns 0 and 2 are visible
    ''' and 1 is hidden, they land in Excel columns 1 and 2. With SummSheet False, row 1 holds the
    ''' headers and grid row n goes to sheet row n+2.
    ''' </summary>
    Private Sub ExpData(ByRef Dgv As Telerik.WinControls.UI.RadGridView, ByRef xlWorkSheet As Object, Optional ByVal SummSheet As Boolean = False)
        ' With this, any cell write that fails is skipped and the loop carries on with the next
        ' cell.
        On Error Resume Next
        Dim intRow, i, x As Integer
        If Not SummSheet Then
            x = 1
            For i = 0 To Dgv.ColumnCount - 1
                If Dgv.Columns(i).IsVisible = True Then
                    ' The "ROW NO" header, matched without regard to case, is written as "Excel
                    ' Sheet Serial No."; every other header is copied unchanged.
                    xlWorkSheet.Cells(1, x) = IIf(Dgv.Columns(i).HeaderText.ToString.ToUpper = "ROW NO", "Excel Sheet Serial No.", Dgv.Columns(i).HeaderText)
                    x += 1
                End If
            Next
        End If

        For intRow = 0 To Dgv.RowCount - 1
            x = 1
            For i = 0 To Dgv.ColumnCount - 1
                If Dgv.Columns(i).IsVisible = True Then
                    ' Blank or whitespace-only values are not written, so those sheet cells stay
                    ' empty but the column counter still advances.
                    If Len(Dgv.Rows(intRow).Cells(i).Value.ToString.Trim) > 0 And Dgv.Rows(intRow).Cells(i).Value IsNot Nothing Then
                        xlWorkSheet.Cells(intRow + 2, x) = Dgv.Rows(intRow).Cells(i).Value.ToString
                    End If
                    x += 1
                End If
            Next

        Next
    End Sub

    ''' <summary>
    ''' Releases the runtime-callable wrapper of a COM object and logs the stack trace if that
    ''' fails. The Finally block forces a garbage collection whether or not the release succeeded.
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

    ''' <summary>
    ''' Reverses the mapping made by AddGridText. Cell 1 minus 1 gives the dgv row index, so a
    ''' stored 5 selects row 4, and cell 3 names the dgv column. The handler then focuses that cell
    ''' and opens its editor. Header rows are ignored, and any lookup failure, such as an unknown
    ''' column name, is silently swallowed.
    ''' </summary>
    Private Sub dgvErrorList_CellDoubleClick(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles dgvErrorList.CellDoubleClick
        If TypeOf e.Row Is Telerik.WinControls.UI.GridViewTableHeaderRowInfo Then Exit Sub
        Try
            Dim ro As Integer = CInt(dgvErrorList.Rows(e.RowIndex).Cells(1).Value.ToString) - 1
            Dim col As Integer = dgv.Columns(dgvErrorList.Rows(e.RowIndex).Cells(3).Value.ToString).Index
            dgv.CurrentRow = dgv.Rows(ro)
            dgv.CurrentColumn = dgv.Columns(col)
            dgv.Select()
            dgv.Focus()
            dgv.BeginEdit()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Acts only for text box columns. KeyPress is removed before it is added again, so an editor
    ''' reused across cells keeps exactly one KeyPress subscription. TextChanged is only removed
    ''' here. The editor text is then seeded from the cell's current value when there is one.
    ''' </summary>
    Private Sub dgv_CellEditorInitialized(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles dgv.CellEditorInitialized
        If Not TypeOf e.Column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then Exit Sub
        Dim cellEditor As Telerik.WinControls.UI.RadTextBoxEditor = DirectCast(e.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
        If cellEditor IsNot Nothing Then
            Dim editorElement As Telerik.WinControls.UI.RadTextBoxEditorElement = TryCast(DirectCast(cellEditor, Telerik.WinControls.UI.BaseInputEditor).EditorElement, Telerik.WinControls.UI.RadTextBoxEditorElement)
            RemoveHandler editorElement.TextChanged, AddressOf txtTAN_TextChanged
            RemoveHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
            If Not dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                editorElement.Text = dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
            End If
            AddHandler editorElement.KeyPress, AddressOf txtBoxSalarydetails_KeyPress
        End If
    End Sub

    ''' <summary>
    ''' For column 0, an empty cell gets its 1-based row number, so row index 0 shows 1. In decimal
    ''' columns, a value that is not numeric is cleared on the cell element. Exceptions raised while
    ''' formatting are swallowed so painting continues.
    ''' </summary>
    Private Sub dgv_CellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles dgv.CellFormatting
        Try
            If e.ColumnIndex = 0 And e.CellElement.Value Is Nothing Then
                dgv.Rows(e.RowIndex).Cells(0).Value = e.RowIndex + 1
            End If

            If TypeOf e.Column Is Telerik.WinControls.UI.GridViewDecimalColumn And Not e.CellElement.Value Is Nothing Then
                If Not IsNumeric(e.CellElement.Value.ToString) Then
                    e.CellElement.Value = Nothing
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

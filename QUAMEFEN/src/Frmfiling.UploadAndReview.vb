' Option Compare Text makes every string comparison here ignore case, including the sheet-name
' Select Case and the column-name checks. This part of the filing form moves review data out to
' Excel worksheets through late-bound COM, opens the file-upload dialog, and limits unregistered
' users to the first quarter. It also keeps Dialog1 in front through a timer and mouse moves. When
' the review button is clicked, it hands copies of the challan and annexure tables to a modal
' review form, then makes sure the review tab is present.
Option Compare Text
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports DataAccessLayer
Imports GenricClass
Imports System.Net.Http
Imports System.Threading
Imports System.Data.OleDb
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Export
Imports system.Data.Common
Imports ADODB
Imports Newtonsoft.Json
Imports Telerik.Windows.Documents.Spreadsheet.Expressions.Functions
Imports Telerik.WinControls.Export
Imports Telerik.WinControls.RichTextEditor.UI
Imports ExcelLib

Partial Public Class Frmfiling
    Inherits Telerik.WinControls.UI.RadForm

    Private drive As String = ""
    Private auth As String = ""
    Private firstTimeLoad As Boolean = True
    Dim IsOverBookedChallan As Boolean = False
    Public dtOverBookedChallan As New DataTable
    ''' <summary>
    ''' Passed unchanged to the review form in ToolStripDPN_Click.
    ''' </summary>
    Dim csifilename2 As String = ""


#Region "Class Level Declarations"

    ''' <summary>
    ''' These three tables are never given to frmReview directly; ToolStripDPN_Click passes copies
    ''' made with Copy.
    ''' </summary>
    Dim DtChallan As New DataTable
    Dim DtAnx As New DataTable
    Dim DtAnxII As New DataTable
    Public Dt1review As New DataTable
    Public dtInvalidPan As New DataTable
    Public dtInvalidPanSalary As New DataTable
    Public dtLatePayment As New DataTable
    Public dtShortDeduction As New DataTable
    Public dedPANdetails As New DataTable
    Public dedPANSalaryDetails As New DataTable

    Public sExportDefault As New ArrayList
    Dim screatedtextfile As String = ""
    Dim FromFVU As Boolean = False
    Public tables As BindingList(Of DataTable) = New BindingList(Of DataTable)()
    Public pageSize As Integer = 24

    ''' <summary>
    ''' Writes a bold, light-yellow header in row 1 and data from row 2, with one worksheet column
    ''' per exported column. On Error Resume Next skips any failed statement. If a date cell cannot
    ''' be converted, its assignment is skipped but ColNum still advances, so that cell stays blank
    ''' and later columns keep their place.
    ''' </summary>
    Private Sub ExpData(ByRef Dgv As DataTable, ByRef xlWorkSheet As Object, Optional ByVal SummSheet As Boolean = False, Optional sSheetname As String = "")
        Dim TotRows As Integer
        Dim RowNumber As Integer
        Dim ColNumber As Integer
        Dim itrack As Integer = 0

        On Error Resume Next
        ' A sheet name not listed in any Case writes nothing.
        Select Case sSheetname.ToString
            Case "Invalid Salary Pan", "Invalid Transaction Pan", "Late Payment", "Short Deduction", "Overbooked Challan"
                ' TotRows counts header columns here, not rows: it starts at 1 and rises by one
                ' per column written.
                TotRows = 1
                For ColNumber = 0 To Dgv.Columns.Count - 1
                    xlWorkSheet.Cells(1, TotRows) = Dgv.Columns(ColNumber).ColumnName
                    xlWorkSheet.Cells(1, TotRows).EntireRow.Font.Bold = True
                    xlWorkSheet.Cells(1, TotRows).Interior.Color = ColorTranslator.ToOle(Color.LightYellow)
                    TotRows += 1
                Next

                For RowNumber = 0 To Dgv.Rows.Count - 1
                    Dim ColNum As Integer = 1
                    itrack = 1
                    For ColNumber = 0 To Dgv.Columns.Count - 1
                        ' These four columns are written as DateTime values so Excel stores dates
                        ' instead of text.
                        If Dgv.Columns(ColNumber).ColumnName = "Date of Payment" Or Dgv.Columns(ColNumber).ColumnName = "Date of Deduction" Or Dgv.Columns(ColNumber).ColumnName = "Due Date" Or Dgv.Columns(ColNumber).ColumnName = "Date of Deposit" Then
                            xlWorkSheet.Cells(RowNumber + 2, ColNum) = Convert.ToDateTime(Dgv.Rows(RowNumber)(ColNumber).ToString)
                        Else
                            xlWorkSheet.Cells(RowNumber + 2, ColNum) = Dgv.Rows(RowNumber)(ColNumber).ToString
                        End If
                        ColNum += 1
                    Next
                Next

                ' Row is the last data row. For example, 5 data rows fill rows 2 to 6, so row = 6,
                ' and the Total line goes in row 7 with =Sum(M2:M6) and the same for N and O. The
                ' sums land in M, N and O whatever those columns hold.
                If sSheetname.ToString = "Short Deduction" Then
                    Dim row As Integer = Dgv.Rows.Count + 1
                    xlWorkSheet.Range("L" & (row + 1)).value = "Total"
                    xlWorkSheet.Range("M" & (row + 1)).Formula = "=Sum(M2:M" & row & ")"
                    xlWorkSheet.Range("N" & (row + 1)).Formula = "=Sum(N2:N" & row & ")"
                    xlWorkSheet.Range("O" & (row + 1)).Formula = "=Sum(O2:O" & row & ")"
                    xlWorkSheet.Range("L" & (row + 1)).interior.color = ColorTranslator.ToOle(Color.Coral)
                    xlWorkSheet.Range("M" & (row + 1)).interior.color = ColorTranslator.ToOle(Color.Coral)
                    xlWorkSheet.Range("N" & (row + 1)).interior.color = ColorTranslator.ToOle(Color.Coral)
                    xlWorkSheet.Range("O" & (row + 1)).interior.color = ColorTranslator.ToOle(Color.Coral)

                    xlWorkSheet.Range("L" & (row + 1)).EntireRow.Font.Bold = True
                    xlWorkSheet.Range("M" & (row + 1)).EntireRow.Font.Bold = True
                    xlWorkSheet.Range("N" & (row + 1)).EntireRow.Font.Bold = True
                    xlWorkSheet.Range("O" & (row + 1)).EntireRow.Font.Bold = True


                End If

            ' Column index 1 is left out of both the header and the data. Because TotRows and
            ' ColNum only advance on written columns, every later column moves one place left in
            ' the sheet.
            Case "Unmatch Challan"
                TotRows = 1
                For ColNumber = 0 To Dgv.Columns.Count - 1
                    If ColNumber = 1 Then
                        Continue For
                    End If
                    xlWorkSheet.Cells(1, TotRows) = Dgv.Columns(ColNumber).ColumnName
                    xlWorkSheet.Cells(1, TotRows).EntireRow.Font.Bold = True
                    xlWorkSheet.Cells(1, TotRows).Interior.Color = ColorTranslator.ToOle(Color.LightYellow)
                    TotRows += 1
                Next
                For RowNumber = 0 To Dgv.Rows.Count - 1
                    Dim ColNum As Integer = 1
                    For ColNumber = 0 To Dgv.Columns.Count - 1
                        If ColNumber = 1 Then
                            Continue For
                        End If

                        ' Only this column is written as a DateTime in this sheet.
                        If Dgv.Columns(ColNumber).ColumnName = "Date on which tax deposited" Then
                            xlWorkSheet.Cells(RowNumber + 2, ColNum) = Convert.ToDateTime(Dgv.Rows(RowNumber)(ColNumber).ToString)
                        Else
                            xlWorkSheet.Cells(RowNumber + 2, ColNum) = Dgv.Rows(RowNumber)(ColNumber).ToString
                        End If
                        ColNum += 1
                    Next
                Next
            Case Else

        End Select


    End Sub

    ''' <summary>
    ''' Marshal.ReleaseComObject drops the runtime wrapper's reference to the COM object. Because
    ''' obj is ByVal, setting it to Nothing clears only this local copy. GC.Collect in Finally runs
    ''' whether the release worked or was logged as an error.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            Clslogger.LogInfo(ex.StackTrace)
            obj = Nothing
        Finally
            Call GC.Collect()
        End Try
    End Sub

#End Region

    Private Sub ToolStripUploadFile_Click(sender As Object, e As EventArgs) Handles ToolStripUploadFile.Click
        Try
            ' TopMost is set while the upload dialog is shown and cleared after the Try, so it is
            ' reset even when the dialog throws.
            Me.TopMost = True
            Dim ocl As New frmFvuFileUpload
            ocl.IsRevisedReturn = False
            ocl.ShowDialog(Me)
        Catch ex As Exception
            modCommon.getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        Me.TopMost = False
    End Sub


    ''' <summary>
    ''' Each time a header cell is formatted, its row height is set to 100.
    ''' </summary>
    Private Sub DataGridViewSalary_ViewCellFormatting(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DataGridViewSalary.ViewCellFormatting
        If TypeOf e.CellElement Is GridHeaderCellElement Then
            e.CellElement.RowInfo.Height = 100

        End If

    End Sub
#Region "Controls found in tabs"


    Public IsPageClose As Boolean = False
    Public Sub New()

        InitializeComponent()

        ' Adding WS_EX_COMPOSITED makes Windows paint this window and its child controls with
        ' double buffering, which cuts flicker in the grids.
        Dim windowLong As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        windowLong = windowLong Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, windowLong)


        ' The handler below cancels every opening of the command bar's customize menu.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening

    End Sub


#End Region

    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Only the row-header context menu is suppressed; cells and column headers keep theirs.
    ''' </summary>
    Private Sub DGV_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DGV.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Private Sub ToolStripComboBoxQuarter_SelectedIndexChanging(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles ToolStripComboBoxQuarter.SelectedIndexChanging
        ' For unregistered users, any selection past index 0 is cancelled. The open popup is then
        ' closed and the demo form is shown modally, so the quarter stays at the first entry.
        If modCommon.bRegisteredUser = False And e.Position > 0 Then
            e.Cancel = True

            If ToolStripComboBoxQuarter.IsPopupVisible Then
                With ToolStripComboBoxQuarter.Popup
                    .ClosePopup(RadPopupCloseReason.Mouse)
                End With
            End If
            Dim ofrm As New frmDemo
            ofrm.ShowDialog(Me)
        Else

        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' IsPageClose is public, so code outside this method can ask the form to close on the next
        ' tick. Errors from Dialog1 are swallowed.
        If IsPageClose = True Then Me.Close()
        Try
            Dialog1.BringToFront()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DGV_CellMouseMove(sender As Object, e As MouseEventArgs) Handles DGV.CellMouseMove
        Try
            ' Sender is cast to GridCellElement. If it is another type, or the indexes are out of
            ' range, the Catch puts back the default cursor. Underlined cells show a hand cursor
            ' as a link cue.
            If DGV.Rows(DirectCast(sender, GridCellElement).RowIndex).Cells(DirectCast(sender, GridCellElement).ColumnIndex).Style.Font IsNot Nothing Then
                If DGV.Rows(DirectCast(sender, GridCellElement).RowIndex).Cells(DirectCast(sender, GridCellElement).ColumnIndex).Style.Font.Style = FontStyle.Underline Then
                    Me.DGV.Cursor = Cursors.Hand
                Else
                    Me.DGV.Cursor = Cursors.Default
                End If
            Else
                Me.DGV.Cursor = Cursors.Default
            End If


        Catch ex As Exception
            Me.DGV.Cursor = Cursors.Default
        End Try
        Try
            ' On every mouse move, a minimized Dialog1 is restored and a normal one is brought
            ' forward. Errors are ignored.
            If Dialog1.WindowState = FormWindowState.Minimized Then
                Dialog1.WindowState = FormWindowState.Normal
            Else
                If Dialog1.WindowState = FormWindowState.Normal Then

                    Dialog1.BringToFront()

                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToolStripDPN_Click(sender As Object, e As EventArgs) Handles ToolStripDPN.Click
        ' Counts this organisation's deductees of type 1 that have a real PAN, not one of the
        ' three placeholder values, and an empty or null TraceDBName. If there is at least one,
        ' Timer1 stops, so it no longer closes the form or raises Dialog1. Single quotes in the
        ' org id are doubled before it is placed in the SQL text.
        If DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Count(*) from DeducteeMaster where Orgid = '" & Convert.ToString(My.Settings.gCurrentOrgID).Replace("'", "''") & "' and DeducteeType=1 and Pan not in ('PANNOTAVBL','PANINVALID','PANAPPLIED') and isnull(TraceDBName,'')=''") > 0 Then

            Timer1.Enabled = False
        End If
        Dim orv As New frmReview

        orv.ded = Nothing

        orv.dt1 = Nothing
        ' Copies let the review form change its tables without touching this form's data.
        orv.dt1 = DtChallan.Copy
        orv.ded = DtAnx.Copy
        ' The extra table is only passed for form 24Q in quarter 4; otherwise dt1Sly is left
        ' unset.
        If modCommon.gCurrentFormCode = "24Q" And modCommon.gCurrentQuarter = 4 Then
            orv.dt1Sly = DtAnxII.Copy
        End If
        orv.Orgid = Orgid.ToString
        orv.csifilename2 = Convert.ToString(csifilename2)
        orv.BringToFront()
        ' ShowDialog blocks until review ends. After that the form is closed and disposed,
        ' defaults are re-applied, and the review tab is added once if it is missing.
        orv.ShowDialog(Me)
        orv.Close()
        orv.Dispose()

        AutoCheckDefault()
        If TabControl1.Pages.Contains(TbPageReview) = False Then
            TabControl1.Pages.Add(TbPageReview)
        End If

    End Sub

End Class

' Shows the annexure transactions of the current organisation, quarter, financial year and form
' code in a paged Telerik grid, with a pinned totals row, search, Excel import and export, and the
' entry points to the transaction editors. Choosing a quarter, a page size, a search or a refresh
' runs FillDGV. FillDGV clears the grid, has RefreshGridData load the page at the navigator's
' position, reads the row count and totals, and rebuilds one placeholder table per page. After
' that, moving the navigator loads only the newly selected page. The editors get their context
' through shared globals: gCurrentQuarter, gCurrentTransaction, whetherChallan and the saved
' My.Settings.G_DeducteeID. Which editor class opens, and how it is hosted, depends on
' gCurrentFinyear.
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data

Public Class FrmTransactionParameter
    ''' <summary>
    ''' While True, FillDGV skips every query and only refreshes the summary row. The Load handler
    ''' sets it to False just before it sets the quarter index, so the quarter change that follows
    ''' does the first real load.
    ''' </summary>
    Dim FirstTimeLoad As Boolean = True
    ''' <summary>
    ''' Holds the IDs passed to ExportEmpFile. GetRecpIDtoExport fills it with one DeducteeID per
    ''' grid row and leaves it Nothing when the grid has no rows. GetChallanIDtoExport fills it with
    ''' TransactionIDs.
    ''' </summary>
    Dim RecptID() As String
    Dim SortBy As String = "cts.ChallanSerial"
    ''' <summary>
    ''' Set when an editor is opened from the grid. It points to the row after the opened one, or to
    ''' the same row when the opened row is the last one. Example: with 10 rows, opening row 3
    ''' stores 4 and opening row 9 stores 9.
    ''' </summary>
    Friend currentTransIndex As Integer
    ''' <summary>
    ''' Each entry is an empty clone, so the list serves only as something for BindingSource1 to
    ''' count. The navigator's Position then equals a zero-based page index, and RefreshGridData
    ''' passes that index to the data layer.
    ''' </summary>
    Public tables As New ComponentModel.BindingList(Of DataTable)
    ''' <summary>
    ''' Rows per page. It starts at 24 and is replaced by the number in ToolStripComboBox1 whenever
    ''' that selection changes.
    ''' </summary>
    Public pageSize As Integer = 24
    ''' <summary>
    ''' Re-entry guard for the double-click handler. Every path out of that handler clears it again,
    ''' either before its early exits or in its Finally block.
    ''' </summary>
    Dim ClicEventDone As Boolean = False
    ''' <summary>
    ''' The summary fields hold total texts read from the first result row of FillDGV's totals
    ''' query. upDateSummaryGridData uses them as the display text of the pinned summary cells.
    ''' Nothing means the value could not be read.
    ''' </summary>
    Public summaryAmountPaid As String
    Public summarySurcharge As String
    Public summaryEducationCess As String
    Public summarySHEC As String

    Public summaryTDS As String
    Public summaryTotalTaxDeducted As String
    ''' <summary>
    ''' Unlike the other totals, a Nothing here leaves the TotalTaxDeposited cell out of the summary
    ''' row entirely.
    ''' </summary>
    Public summaryTotalTaxDeposited As String


    ''' <summary>
    ''' Reading Me.Handle creates the window handle, so the extended style can be changed right
    ''' away. WS_EX_COMPOSITED makes Windows paint the form and its children together with double
    ''' buffering, which reduces flicker when the grid reloads.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Dim lExStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' The OR keeps every extended style already set and only adds the composited bit.
        lExStyle = lExStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, lExStyle)
        ' The handler cancels the opening, so the command bar's customize menu never appears.
        AddHandler (CType(Me.RadCommandBar1.CustomizeContextMenu, RadItemsPopupControl)).DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' On a form shown with ShowDialog, setting DialogResult closes the form and returns Cancel
        ' to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Restores FrmRegular's caption to product and organisation name. It also clears the label
    ''' that SetPagedDataSource filled with the record total.
    ''' </summary>
    Private Sub FrmTransactionParameter_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
        FrmRegular.LblDeducteesPANValue.Text = ""
    End Sub
    ''' <summary>
    ''' The order of steps matters. Selecting the page-size entry raises
    ''' ToolStripComboBox1_SelectedIndexChanged while FirstTimeLoad is still True, so that FillDGV
    ''' call does no query. The quarter selection at the end, made after FirstTimeLoad is cleared,
    ''' triggers the real load.
    ''' </summary>
    Private Sub FrmTransactionParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ' FindStringExact receives pageSize as text, so 24 looks for the item "24". If no item
        ' matches it returns -1 and nothing is selected.
        ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.FindStringExact(pageSize)
        BindingSource1.DataSource = Nothing
        tables.Clear()
        Me.Visible = False

        ' The form fills FrmTabMaster's display area less fixed margins. Example: a 1000 x 700
        ' area with a visible 24-pixel menu gives width 995 and height 700 - 24 - 30 = 646.
        Me.Width = FrmTabMaster.DisplayRectangle.Width - 5
        Dim menuHeight As Integer = IIf(FrmTabMaster.MenuStrip.Visible, FrmTabMaster.MenuStrip.Height, 0)

        Me.Height = FrmTabMaster.DisplayRectangle.Height - menuHeight - 30
        ' The tall header row works with the text wrapping set in Dgv_Deductee_ViewCellFormatting,
        ' so long column titles can take two lines.
        Dgv_Deductee.MasterView.TableHeaderRow.Height = 50


        FrmTabMaster.Text = sProdName & " - " & "Annexure Details"

        FirstTimeLoad = False
        TlsCmbQuarter.Focus()

        ' A registered user starts on the stored quarter (gCurrentQuarter is 1-based, the index
        ' 0-based). Any other user starts on the first quarter, and
        ' TlsCmbQuarter_SelectedIndexChanging refuses every later quarter for them.
        If bRegisteredUser Then
            TlsCmbQuarter.SelectedIndex = gCurrentQuarter - 1
        Else
            TlsCmbQuarter.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Builds one empty clone of the result table per page and binds that list to BindingSource1.
    ''' The navigator then counts and moves through pages, while RefreshGridData loads the real
    ''' rows. Example: counts 50 and pageSize 24 give 50 / 24 = 2.08, rounded up to 3, and the loop from 0
    ''' to 2 adds three pages. If dtn has no rows, Rows(0) throws, the error is logged and the page
    ''' list stays empty.
    ''' </summary>
    Private Sub SetPagedDataSource(ByVal dtn As DataTable)
        Try

            tables.Clear()
            ' The top padding equals the navigator's height and leaves room for the navigator
            ' above the first row.
            Dgv_Deductee.Padding = New Padding(0, Me.BindingNavigator1.Height, 0, 0)
            BindingNavigator1.Visible = True

            ' The "counts" column of the first row carries the total number of matching rows.
            ' Example: 50 gives the label text "Total Records: 50".
            FrmRegular.LblDeducteesPANValue.Text = "Total Records: " & Convert.ToDouble(dtn.Rows(0)("counts"))
            Dim minutesRemainder As Long = Convert.ToInt64(dtn.Rows(0)("counts"))
            ' "/" is floating-point division in Visual Basic, hence the Math.Ceiling. The loop below
            ' then runs once per page.
            Dim minutes As Decimal = minutesRemainder / pageSize
            ' t is the last page index. When counts is 0, 0 / 24 = 0, Ceiling gives 0 and t = -1,
            ' so the loop does not run and the navigator gets an empty page list.
            Dim t = Convert.ToInt64(Math.Ceiling(minutes)) - 1
            For d As Long = 0 To t
                tables.Add(dtn.Clone())
            Next
            ' The list is bound only after it holds every page, so the navigator shows the full
            ' page count.
            BindingNavigator1.BindingSource = BindingSource1
            BindingSource1.DataSource = tables
        Catch ex As Exception
            Clslogger.LogInfo("Error filling data to Grid " + ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Reloads the whole view. It clears the grid and summary rows and lets RefreshGridData bind
    ''' the page at the navigator's current position. It then queries in mode 1 for counts and
    ''' totals, rebuilds the page list from that result, runs the mode 2 query and formats the bound
    ''' columns. iCol is not read. Errors are logged and the summary row is still rebuilt.
    ''' </summary>
    Friend Sub FillDGV(Optional ByVal iCol As Integer = 0)

        ' SuspendLayout and ResumeLayout stay paired even when FirstTimeLoad skips the body,
        ' because ResumeLayout runs after the If block.
        Me.SuspendLayout()
        Dim sOrderBy As String = String.Empty
        Dim strSerialNumber As String = String.Empty
        If Not FirstTimeLoad Then

            ' The search column is the display text of the search-type combo. RefreshGridData
            ' passes the same text but does not trim it.
            Dim SearchColumn As String = TlsSearchType.Text.Trim()
            Dim SearchText As String = TlsSearch.Text.Trim()

            sOrderBy = "ORDER BY cts.SerialNumber"
            Dim MasterQry As String = ""
            Dim DetailsQry As String = ""

            Dim dt As New DataTable
            ' ExportWithDataToolStripMenuItem_Click treats an empty TranIDTable as having no
            ' transactions. Emptying it here means nothing from an earlier quarter or search can
            ' satisfy that check.
            ClsDLDataManager.executequery("TRUNCATE TABLE TranIDTable", True)
            Dgv_Deductee.DataSource = Nothing
            Dgv_Deductee.SummaryRowsBottom.Clear()
            RefreshGridData()

            Try
                Dim ds As New DataSet
                ' Arguments 5 and 6 are page index 0 and mode 1. The search text goes into one of
                ' three slots chosen by the search-type index, and the other two stay empty.
                ' Example: index 2 with text ABC passes "", "ABC", "".
                ds = ClsDLDataManager.GetAnnexureData(My.Settings.gCurrentOrgID, gCurrentQuarter, gCurrentFinyear, gCurrentFormCode, 0, 1, pageSize,
                                                      IIf(TlsSearchType.SelectedIndex = 1, CType(TlsSearch.Text, String), ""), IIf(TlsSearchType.SelectedIndex = 2, CType(TlsSearch.Text, String), ""), IIf(TlsSearchType.SelectedIndex = 3, CType(TlsSearch.Text, String), ""), SearchColumn, SearchText)
                ' Pending window messages are processed here, so the form can repaint between the
                ' two queries.
                Application.DoEvents()


                dt = ds.Tables(0)
                ' The totals are cleared first, so a total missing from this result cannot keep
                ' the value of an earlier quarter or search.
                summaryAmountPaid = Nothing
                summaryEducationCess = Nothing
                summarySHEC = Nothing
                summarySurcharge = Nothing
                summaryTDS = Nothing
                summaryTotalTaxDeducted = Nothing
                summaryTotalTaxDeposited = Nothing
                ' Each total is read in its own Try, so a missing column, or a DBNull that cannot
                ' be assigned to a String, leaves only that field empty.
                Try
                    summaryAmountPaid = dt.Rows(0)("SummaryAmountPaid")
                Catch ex As Exception
                End Try
                Try
                    summaryEducationCess = dt.Rows(0)("SummaryEducationCess")
                Catch ex As Exception
                End Try
                Try
                    summarySHEC = dt.Rows(0)("SummarySHEC")
                Catch ex As Exception
                End Try
                Try
                    summarySurcharge = dt.Rows(0)("SummarySurcharge")
                Catch ex As Exception
                End Try
                Try
                    summaryTDS = dt.Rows(0)("SummaryTDS")
                Catch ex As Exception
                End Try
                Try
                    summaryTotalTaxDeducted = dt.Rows(0)("SummaryTotalTaxDeducted")
                Catch ex As Exception
                End Try
                Try
                    summaryTotalTaxDeposited = dt.Rows(0)("summaryTotalTaxDeposited")
                Catch ex As Exception
                End Try
                ' The same first table that held the totals also supplies the row count for the
                ' page list.
                SetPagedDataSource(dt)
                ' This mode 2 call uses the same filters, but its returned DataSet is not kept.
                ClsDLDataManager.GetAnnexureData(My.Settings.gCurrentOrgID, gCurrentQuarter, gCurrentFinyear, gCurrentFormCode, 0, 2, pageSize,
                                                 IIf(TlsSearchType.SelectedIndex = 1, CType(TlsSearch.Text, String), ""), IIf(TlsSearchType.SelectedIndex = 2, CType(TlsSearch.Text, String), ""), IIf(TlsSearchType.SelectedIndex = 3, CType(TlsSearch.Text, String), ""), SearchColumn, SearchText)


                ' RefreshGridData binds only when the page has rows. An empty result therefore
                ' leaves DataSource Nothing and skips all column setup.
                If Not Dgv_Deductee.DataSource Is Nothing Then
                    If Not Dgv_Deductee.Columns("DeducteeID") Is Nothing Then
                        Dgv_Deductee.Columns("DeducteeID").IsVisible = False
                        Dgv_Deductee.Columns("Transactionid").IsVisible = False
                        Dgv_Deductee.Columns("TotalTaxDeducted").HeaderText = "Total Tax Deducted"
                        Dgv_Deductee.Columns("TotalTaxDeposited").HeaderText = "Total Tax Deposited"
                        Dgv_Deductee.Columns("ChallanSerial").HeaderText = "Challan Serial"
                        ' Years after 2017 retitle the cess column and hide SHEC, and earlier
                        ' years restore both. Example: 2018 shows "Health & Education Cess"
                        ' without SHEC, and 2017 shows "Education Cess" with SHEC.
                        If gCurrentFinyear > 2017 Then
                            Dgv_Deductee.Columns("Education Cess").HeaderText = "Health & Education Cess"
                            Dgv_Deductee.Columns("SHEC").IsVisible = False

                        Else


                            Dgv_Deductee.Columns("Education Cess").HeaderText = "Education Cess"
                            Dgv_Deductee.Columns("SHEC").IsVisible = True


                        End If

                        ' FlagType is hidden for 2013 and later years.
                        If gCurrentFinyear >= 2013 Then
                            Dgv_Deductee.Columns("FlagType").IsVisible = False
                        End If
                        ' Each date column is formatted in its own Try. If the cast to
                        ' GridViewDateTimeColumn fails, only that column keeps its default format.
                        Try
                            CType(Me.Dgv_Deductee.Columns("Date of Deduction"), GridViewDateTimeColumn).Format = DateTimePickerFormat.Custom
                            ' The "d" pattern is the current culture's short date, used both for
                            ' display and for the editor's custom format.
                            CType(Me.Dgv_Deductee.Columns("Date of Deduction"), GridViewDateTimeColumn).FormatString = "{0:d}"
                            CType(Me.Dgv_Deductee.Columns("Date of Deduction"), GridViewDateTimeColumn).CustomFormat = "d"
                        Catch ex As Exception
                            'Could not set dateformat
                        End Try

                        Try
                            CType(Me.Dgv_Deductee.Columns("Date of Payment"), GridViewDateTimeColumn).Format = DateTimePickerFormat.Custom
                            CType(Me.Dgv_Deductee.Columns("Date of Payment"), GridViewDateTimeColumn).FormatString = "{0:d}"
                            CType(Me.Dgv_Deductee.Columns("Date of Payment"), GridViewDateTimeColumn).CustomFormat = "d"
                        Catch ex As Exception
                            'Could not set dateformat
                        End Try

                    End If
                End If

            Catch ex As Exception
                ' Any failure while querying or formatting ends here with a log entry. The totals
                ' read so far stay as they are for the summary rebuild below.
                strSerialNumber = ""
                Clslogger.LogInfo("Error in FillDGV in form  frmTransactionParameter " & ex.Message())
            End Try
        End If
        ' The rebuild is forced because the totals have just changed, which an existing summary
        ' row would otherwise keep. With no grid rows it does nothing.
        upDateSummaryGridData(True)
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Loads one page. BindingSource1.Position is the page index, mode 0 asks for the page's rows,
    ''' and the current search filters apply. Errors are swallowed and the grid stays unbound.
    ''' FrmRegular's loading indicator is always switched off at the end, because that call sits
    ''' after the Try.
    ''' </summary>
    Sub RefreshGridData()
        Try
            Dgv_Deductee.DataSource = Nothing

            Dim ds As New DataSet
            ds = ClsDLDataManager.GetAnnexureData(My.Settings.gCurrentOrgID, gCurrentQuarter, gCurrentFinyear, gCurrentFormCode, BindingSource1.Position, 0, pageSize,
                                                  IIf(TlsSearchType.SelectedIndex = 1, CType(TlsSearch.Text, String), ""), IIf(TlsSearchType.SelectedIndex = 2, CType(TlsSearch.Text, String), ""), IIf(TlsSearchType.SelectedIndex = 3, CType(TlsSearch.Text, String), ""), TlsSearchType.Text, TlsSearch.Text.Trim())
            If ds.Tables(0).Rows.Count > 0 Then
                ' Binding here raises DataBindingComplete. Its handler adds a summary row only
                ' when none exists, so paging keeps the totals built by FillDGV.
                Dgv_Deductee.DataSource = ds.Tables(0)
                If Not Dgv_Deductee.Columns("DeducteeID") Is Nothing Then
                    Dgv_Deductee.Columns("DeducteeID").IsVisible = False
                    Dgv_Deductee.Columns("Transactionid").IsVisible = False
                    Dgv_Deductee.Columns("TotalTaxDeducted").HeaderText = "Total Tax Deducted"
                    Dgv_Deductee.Columns("TotalTaxDeposited").HeaderText = "Total Tax Deposited"
                    Dgv_Deductee.Columns("ChallanSerial").HeaderText = "Challan Serial"

                    ' These column rules repeat the ones in FillDGV and run again on every page
                    ' load. A change to titles or visibility must be made in both places.
                    If gCurrentFinyear > 2017 Then
                        Dgv_Deductee.Columns("Education Cess").HeaderText = "Health & Education Cess"
                        Dgv_Deductee.Columns("SHEC").IsVisible = False
                    Else


                        Dgv_Deductee.Columns("Education Cess").HeaderText = "Education Cess"
                        Dgv_Deductee.Columns("SHEC").IsVisible = True


                    End If

                    If gCurrentFinyear >= 2013 Then
                        Dgv_Deductee.Columns("FlagType").IsVisible = False
                    End If
                    Try
                        CType(Me.Dgv_Deductee.Columns("Date of Deduction"), GridViewDateTimeColumn).Format = DateTimePickerFormat.Custom
                        CType(Me.Dgv_Deductee.Columns("Date of Deduction"), GridViewDateTimeColumn).FormatString = "{0:d}"
                        CType(Me.Dgv_Deductee.Columns("Date of Deduction"), GridViewDateTimeColumn).CustomFormat = "d"
                    Catch ex As Exception
                        'Could not set dateformat
                    End Try

                    Try
                        CType(Me.Dgv_Deductee.Columns("Date of Payment"), GridViewDateTimeColumn).Format = DateTimePickerFormat.Custom
                        CType(Me.Dgv_Deductee.Columns("Date of Payment"), GridViewDateTimeColumn).FormatString = "{0:d}"
                        CType(Me.Dgv_Deductee.Columns("Date of Payment"), GridViewDateTimeColumn).CustomFormat = "d"
                    Catch ex As Exception
                        'Could not set dateformat
                    End Try

                End If
            End If

        Catch ex As Exception
        End Try

        ' This runs whether or not the load succeeded.
        FrmRegular.SetLoading(False)
    End Sub
    Private Sub BindingSource1_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BindingSource1.PositionChanged
        ' The navigator buttons and the + and - keys all change Position, so each path loads the
        ' selected page through here.
        RefreshGridData()

    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub
    Private Sub TstrBtnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TstrBtnExport.Click
        ' This refreshes RecptID from the rows now in the grid, which belong only to the page
        ' currently shown.
        GetRecpIDtoExport()
        ' RecptID is Nothing when the ID collection finds no grid rows. Without IDs the blank
        ' sheet is exported instead.
        If IsNothing(RecptID) Then
            ExportFile("TRANSACTIONSHEET.xls", "")
            Exit Sub
        End If

        ' The collected IDs go out with the fixed arguments 3, an empty form code and 0.
        ' ExportWithDataToolStripMenuItem_Click passes the current form code and year instead.
        ExportEmpFile("TRANSACTIONSHEET.xls", RecptID, 3, "", 0)
    End Sub
    ''' <summary>
    ''' RecptID is reset and then grown by one slot per grid row with ReDim Preserve, each slot
    ''' holding that row's DeducteeID. Example: 3 rows give RecptID(0) to RecptID(2). With no rows
    ''' it stays Nothing, which the export handler checks.
    ''' </summary>
    Public Sub GetRecpIDtoExport()
        RecptID = Nothing
        For i As Int16 = 0 To Dgv_Deductee.Rows.Count - 1
            ReDim Preserve RecptID(i)
            RecptID(i) = Dgv_Deductee.Rows(i).Cells("deducteeID").Value
        Next
    End Sub
    ''' <summary>
    ''' Stores TransactionIDs in RecptID. It does not reset the array first. A row whose cell is
    ''' Nothing is skipped but keeps its index, so later rows still land at their own row numbers.
    ''' </summary>
    Public Sub GetChallanIDtoExport()
        For i As Int16 = 0 To Dgv_Deductee.Rows.Count - 1
            If Not IsNothing(Dgv_Deductee.Rows(i).Cells("Transactionid").Value) Then
                ReDim Preserve RecptID(i)
                RecptID(i) = Convert.ToString(Dgv_Deductee.Rows(i).Cells("Transactionid").Value)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Imports transactions from an Excel sheet. It reads the DeducteeTransactions sheet with the
    ''' reader for the year, drops rows without a deductee name, and adds the quarter's challan
    ''' serial numbers as a second table. FrmImportExcel then imports the data, and the transaction
    ''' list is reopened. Errors in the import dialog show a column-format message, and any other
    ''' error is logged.
    ''' </summary>
    Private Sub TstrBtnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TstrBtnImport.Click
        Try
            Dim ColCountry As String = Convert.ToString(ClsDLDataManager.GetScalarValue(ClsDLDataManager.ReturnQueryStr("DeducteeCode", "", My.Settings.gCurrentOrgID, "", "", "", False, "")))


            Dim oFileDialog As New OpenFileDialog
            With oFileDialog
                ' The default file name matches the one the export buttons write, so an exported
                ' sheet can be read back directly.
                .Filter = "Excel Files(*.xls)|*.xls|(*.xlsx)|*.xlsx"
                .Title = sProdName
                .FileName = "TRANSACTIONSHEET.xls"
            End With

            If oFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim dls As New ClsDLDataManager
                Dim ds As New DataSet


                ' Years from 2013 use FetchExcelData2013, which takes an extra empty argument.
                ' Earlier years use FetchExcelData.
                If gCurrentFinyear >= 2013 Then
                    ds = dls.FetchExcelData2013(oFileDialog.FileName, "DeducteeTransactions", 1, gCurrentFinyear, "")
                Else
                    ds = dls.FetchExcelData(oFileDialog.FileName, "DeducteeTransactions", 1, gCurrentFinyear)
                End If

                Try

                    ' Keeps only rows with a Deductee Name. ToTable copies the visible rows, Clear
                    ' empties the table and Merge puts the copies back, so the table keeps its
                    ' schema and loses its blank rows. Example: 10 rows read with 3 blank names
                    ' leave 7. If the column is missing, the error is ignored and every row stays.
                    ds.Tables(0).DefaultView.RowFilter = "[" & "Deductee Name" & "] " & "IS NOT NULL "

                    Dim dtView As New DataTable
                    dtView = ds.Tables(0).DefaultView.ToTable
                    ds.Tables(0).Clear()
                    ds.Tables(0).Merge(dtView)
                Catch ex As Exception
                End Try

                ' The quarter is taken from the combo again, because the global could have been
                ' changed elsewhere since the quarter was picked.
                gCurrentQuarter = TlsCmbQuarter.SelectedIndex + 1
                Dim selectText As String = ""

                Select Case TlsCmbQuarter.SelectedIndex
                    Case 0
                        selectText = "(1,2,3)"
                    Case 1
                        selectText = "(4,5,6)"
                    Case 2
                        selectText = "(7,8,9)"
                    Case 3
                        selectText = "(10,11,12)"
                End Select


                If Not IsNothing(ds) Then
                    Dim moredataquery As String = String.Empty
                    If gCurrentFinyear >= 2013 Then
                        ' The table name follows the same 2013 split as the reader chosen above.
                        ds.Tables(0).TableName = "DeducteeTransactions2013"
                        ' Lists the serial numbers of the organisation's challans for this form,
                        ' year and quarter. The right join keeps challans that have no serial row,
                        ' with SerialNumber as null. Single quotes in the text values are doubled
                        ' before they are put into the statement.
                        moredataquery = "SELECT ChallanSerial.SerialNumber from ChallanSerial right join HeadEntryTaxDeposit2013 HET on HET.challanid = ChallanSerial.ChallnID where HET.orgid = '" & Replace(My.Settings.gCurrentOrgID.ToString(), "'", "''") & "' and FormCode = '" & Replace(gCurrentFormCode, "'", "''") & "' and FinYear = " & gCurrentFinyear & " and Ch_Qtr= " & gCurrentQuarter & ""
                    Else
                        ds.Tables(0).TableName = "DeducteeTransactions"
                        moredataquery = "SELECT ChallanSerial.SerialNumber from ChallanSerial right join HeadEntryTaxDeposit HET on HET.challanid = ChallanSerial.ChallnID where HET.orgid = '" & Replace(My.Settings.gCurrentOrgID.ToString(), "'", "''") & "' and FormCode = '" & Replace(gCurrentFormCode, "'", "''") & "' and FinYear = " & gCurrentFinyear & " and CH_Qtr = " & gCurrentQuarter & ""
                    End If
                    ReDim Preserve commonArray(0)
                    commonArray(0) = "0"

                    Dim tbl As New DataTable
                    tbl = ClsDLDataManager.getTable(moredataquery, True, False)

                    ' AcceptChanges marks the re-merged rows as unchanged before the serial table
                    ' is added next to them.
                    ds.Tables(0).AcceptChanges()
                    ds.Tables.Add(tbl)
                End If

                If Not IsNothing(ds) Then
                    Try
                        Dim ImportedTransactionIds As String = ""
                        ' The import form's default instance receives both tables through DSOrg
                        ' and the import type before it is shown modally. After it closes, the
                        ' transaction view is reopened for the current form code.
                        FrmImportExcel.DSOrg = ds
                        FrmImportExcel.sImpType = "TRANSACTION"
                        FrmImportExcel.ShowDialog(Me)
                        ImportedTransactionIds = FrmImportExcel.ImportedTransactionIds
                        FrmRegular.OpenTransaction(gCurrentFormCode)
                        Exit Sub
                    Catch

                        MsgBox("Invalid Excel File. Please Check the Column Format.")

                    End Try
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub TstrCboFormCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub TstrCboFinancialYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Sub LoadDeductee()
        ' Nothing is loaded when the organisation setting is blank or its text starts with
        ' "System".
        If Convert.ToString(My.Settings.gCurrentOrgID).Trim = "" Or Convert.ToString(My.Settings.gCurrentOrgID).StartsWith("System") = True Then
            Exit Sub
        Else
            ' The deductee filter depends on the form code. For example, 24Q gives "DeducteeType
            ' in (0,2)" and 26Q gives "DeducteeType in (0,1)".
            fillRaddataGridView(Dgv_Deductee, "", "DeducteeType in (" & IIf(gCurrentFormCode <> "24Q", "0,1", "0,2") & ")", True, My.Settings.gCurrentOrgID)


        End If

        Dgv_Deductee.Columns("deducteeID").IsVisible = False

    End Sub

    ''' <summary>
    ''' Opens the clicked row in an editor. It checks the lock for the quarter and ignores the
    ''' summary row and header clicks. Years from 2026 use a new frmOtherSectionCalculation2026,
    ''' years 2013 to 2025 a new frmOtherSectionCalculation2013, and earlier years the default
    ''' frmOtherSectionCalculation instance. whetherChallan decides whether the editor is embedded
    ''' or shown modally before the tax deposit form.
    ''' </summary>
    Private Sub Dgv_Deductee_CellDoubleClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles Dgv_Deductee.CellDoubleClick
        If Not ClicEventDone Then
            ClicEventDone = True
            ' When ChkOpenUser reports the quarter as open elsewhere, the editor is refused and
            ' the guard is released.
            If ChkOpenUser(My.Settings.gCurrentOrgID.ToString(), strUser, gCurrentFinyear, "Q" & gCurrentQuarter, gCurrentFormCode) Then
                ShowMessage("Already Open by another user", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                ClicEventDone = False
                Exit Sub

            End If
            ' The pinned summary row also raises double-click, so it is filtered out here.
            If TypeOf e.Row Is GridViewSummaryRowInfo Then

                ClicEventDone = False
                Exit Sub
            End If

            Try
                If e.RowIndex < 0 Then
                    Exit Sub
                End If
                If gCurrentFinyear >= 2026 Then
                    If Not IsNothing(Dgv_Deductee.CurrentRow) Then
                        ' The row's DeducteeID is written to the settings and saved before the
                        ' editor is created.
                        My.Settings.G_DeducteeID = Convert.ToString(Dgv_Deductee.Rows(e.RowIndex).Cells("DeducteeID").Value)
                        My.Settings.Save()
                        Dim frmOSC2026G As New frmOtherSectionCalculation2026
                        If whetherChallan = False Then

                            ' Example: in a 10-row grid, double-clicking row 3 sets
                            ' currentTransIndex to 4, and double-clicking row 9 sets it to 9.
                            If e.RowIndex = Me.Dgv_Deductee.RowCount - 1 Then
                                currentTransIndex = e.RowIndex
                            Else
                                currentTransIndex = e.RowIndex + 1
                            End If


                            ' With TopLevel False the editor can be added to FrmRegular's panel as
                            ' a child control and docked to fill it. Show then displays it there
                            ' without blocking, so this handler returns at once.
                            frmOSC2026G.TopLevel = False
                            FrmRegular.PnlMain.AutoScroll = True

                            FrmRegular.PnlMain.Controls.Add(frmOSC2026G)
                            frmOSC2026G.Dock = DockStyle.Fill
                            frmOSC2026G.ShowInTaskbar = False
                            frmOSC2026G.tlsBtnSaveNext.Enabled = True
                            ' A row without a TransactionID gets no editor. Dispose also removes
                            ' the form from the panel it was added to.
                            If Len(Convert.ToString(Dgv_Deductee.Rows(e.RowIndex).Cells("TransactionID").Value)) > 0 Then

                                gCurrentTransaction = Convert.ToString(Dgv_Deductee.Rows(e.RowIndex).Cells("TransactionID").Value)
                                If Len(gCurrentTransaction) > 0 Then
                                    ' Passing the year sends SetSectionCode into its
                                    ' 2013-and-later branch.
                                    SetSectionCode(gCurrentTransaction, gCurrentFinyear)
                                End If
                                frmOSC2026G.ChallanSerial = Convert.ToString(Dgv_Deductee.Rows(e.RowIndex).Cells("ChallanSerial").Value)
                                frmOSC2026G.SectionFromEdit = True
                                frmOSC2026G.Newtransation = False
                                If Len(gCurrentTransaction) < 1 Then
                                    Exit Sub
                                End If

                                frmOSC2026G.Show()
                                frmOSC2026G.BringToFront()
                            Else
                                frmOSC2026G.Dispose()
                            End If
                        Else
                            ' In challan mode the editor is not embedded. It runs modally, and the
                            ' 2026 tax deposit form is shown after it closes.
                            frmOSC2026G.ShowInTaskbar = False
                            frmOSC2026G.BringToFront()
                            frmOSC2026G.ShowDialog(Me)
                            FrmTaxDepositTrial2026.Show()


                        End If


                    End If
                ElseIf gCurrentFinyear >= 2013 Then

                    If Not IsNothing(Dgv_Deductee.CurrentRow) Then
                        My.Settings.G_DeducteeID = Convert.ToString(Dgv_Deductee.Rows(e.RowIndex).Cells("DeducteeID").Value)
                        My.Settings.Save()
                        ' Same flow as the 2026 branch, but with the 2013 editor and the 2013 tax
                        ' deposit form. The panel's AutoScroll setting is left unchanged here.
                        Dim frmGOSG As New frmOtherSectionCalculation2013
                        If whetherChallan = False Then

                            If e.RowIndex = Me.Dgv_Deductee.RowCount - 1 Then
                                currentTransIndex = e.RowIndex
                            Else
                                currentTransIndex = e.RowIndex + 1
                            End If


                            frmGOSG.TopLevel = False

                            FrmRegular.PnlMain.Controls.Add(frmGOSG)
                            frmGOSG.Dock = DockStyle.Fill
                            frmGOSG.ShowInTaskbar = False
                            frmGOSG.tlsBtnSaveNext.Enabled = True
                            If Len(Convert.ToString(Dgv_Deductee.Rows(e.RowIndex).Cells("TransactionID").Value)) > 0 Then

                                gCurrentTransaction = Convert.ToString(Dgv_Deductee.Rows(e.RowIndex).Cells("TransactionID").Value)
                                If Len(gCurrentTransaction) > 0 Then
                                    SetSectionCode(gCurrentTransaction, gCurrentFinyear)
                                End If
                                frmGOSG.ChallanSerial = Convert.ToString(Dgv_Deductee.Rows(e.RowIndex).Cells("ChallanSerial").Value)
                                frmGOSG.SectionFromEdit = True
                                frmGOSG.Newtransation = False
                                If Len(gCurrentTransaction) < 1 Then
                                    Exit Sub
                                End If

                                frmGOSG.Show()
                                frmGOSG.BringToFront()
                            Else
                                frmGOSG.Dispose()
                            End If
                        Else
                            frmGOSG.ShowInTaskbar = False
                            frmGOSG.BringToFront()
                            frmGOSG.ShowDialog(Me)
                            FrmTaxDepositTrial2013.Show()


                        End If
                    End If
                Else

                    ' Older years use the shared default editor instance, always modally, and call
                    ' SetSectionCode without a year, so its older branch runs.
                    If Not IsNothing(Dgv_Deductee.CurrentRow) Then
                        My.Settings.G_DeducteeID = Convert.ToString(Dgv_Deductee.Rows(e.RowIndex).Cells("DeducteeID").Value)
                        My.Settings.Save()
                        If whetherChallan = False Then
                            If e.RowIndex = Me.Dgv_Deductee.RowCount - 1 Then
                                currentTransIndex = e.RowIndex
                            Else
                                currentTransIndex = e.RowIndex + 1
                            End If
                            frmOtherSectionCalculation.tlsBtnSaveNext.Enabled = True
                            ' Here the TransactionID is read before it is checked. An empty ID
                            ' sets the global and returns before any editor is shown.
                            gCurrentTransaction = Convert.ToString(Dgv_Deductee.Rows(e.RowIndex).Cells("TransactionID").Value)
                            If Len(gCurrentTransaction) > 0 Then
                                SetSectionCode(gCurrentTransaction)
                            End If
                            frmOtherSectionCalculation.ChallanSerial = Convert.ToString(Dgv_Deductee.Rows(e.RowIndex).Cells("ChallanSerial").Value)
                            frmOtherSectionCalculation.newtransation = False
                            frmOtherSectionCalculation.SectionFromEdit = True
                            If Len(gCurrentTransaction) < 1 Then
                                Exit Sub
                            End If

                            frmOtherSectionCalculation.ShowInTaskbar = False
                            frmOtherSectionCalculation.BringToFront()
                            frmOtherSectionCalculation.ShowDialog(Me)
                        Else
                            frmOtherSectionCalculation.ShowInTaskbar = False
                            frmOtherSectionCalculation.BringToFront()
                            frmOtherSectionCalculation.ShowDialog(Me)
                            ' In challan mode the tax deposit form follows as a second modal
                            ' dialog, owned by this form.
                            FrmTaxDepositTrial.ShowDialog(Me)


                        End If
                    End If

                End If

            Catch ex As Exception
                getErrorMsg()
                Clslogger.LogInfo(ex)
            Finally
                ClicEventDone = False
            End Try
        End If
    End Sub


    Private Sub Dgv_Deductee_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles Dgv_Deductee.ContextMenuOpening
        ' Right-clicking a row header cell opens no context menu.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then e.Cancel = True
    End Sub

    Private Sub Dgv_Deductee_DataBindingComplete(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewBindingCompleteEventArgs) Handles Dgv_Deductee.DataBindingComplete
        ' Without IsForceChange, a summary row that already exists is kept, so rebinding a page
        ' does not rebuild the totals.
        upDateSummaryGridData()
    End Sub
    ''' <summary>
    ''' Builds one summary row pinned at the bottom. The first item puts "Total" under column 2 from
    ''' 2013, or column 1 before. The other items use the totals text from FillDGV as their
    ''' FormatString. While that text has no {0} placeholder, the cell shows it as it stands rather
    ''' than the Count or Sum result. Errors are ignored.
    ''' </summary>
    Public Sub upDateSummaryGridData(Optional ByVal IsForceChange As Boolean = False)
        ' An empty grid gets no summary row. An existing one is replaced only when the caller
        ' forces it.
        If Dgv_Deductee.RowCount <= 0 Then Exit Sub
        If Dgv_Deductee.SummaryRowsBottom.Count > 0 Then
            If IsForceChange = False Then Exit Sub
        End If

        Try
            Dgv_Deductee.SummaryRowsBottom.Clear()
            Dim summaryRowItem As New GridViewSummaryRowItem()
            Dim summaryItem As GridViewSummaryItem


            summaryItem = New GridViewSummaryItem()

            ' From 2013 the label moves one column to the right. With too few columns the item
            ' keeps no Name.
            If gCurrentFinyear >= 2013 Then
                If Dgv_Deductee.Columns.Count > 2 Then
                    summaryItem.Name = Dgv_Deductee.Columns(2).Name
                End If
            Else
                If Dgv_Deductee.Columns.Count > 1 Then
                    summaryItem.Name = Dgv_Deductee.Columns(1).Name
                End If
            End If
            summaryItem.Aggregate = GridAggregateFunction.Count
            summaryItem.FormatString = "Total"
            summaryRowItem.Add(summaryItem)

            summaryItem = New GridViewSummaryItem()
            summaryItem.Name = "Amount Paid"
            summaryItem.Aggregate = GridAggregateFunction.Count
            summaryItem.FormatString = Convert.ToString(summaryAmountPaid)
            summaryRowItem.Add(summaryItem)


            summaryItem = New GridViewSummaryItem()
            summaryItem.Name = "Surcharge"
            summaryItem.Aggregate = GridAggregateFunction.Sum
            summaryItem.FormatString = Convert.ToString(summarySurcharge)
            summaryRowItem.Add(summaryItem)

            summaryItem = New GridViewSummaryItem()
            summaryItem.Name = "Education Cess"
            summaryItem.Aggregate = GridAggregateFunction.Sum
            summaryItem.FormatString = Convert.ToString(summaryEducationCess)
            summaryRowItem.Add(summaryItem)

            summaryItem = New GridViewSummaryItem()
            summaryItem.Name = "SHEC"
            summaryItem.Aggregate = GridAggregateFunction.Sum
            summaryItem.FormatString = Convert.ToString(summarySHEC)
            summaryRowItem.Add(summaryItem)

            summaryItem = New GridViewSummaryItem()
            summaryItem.Name = "TDS"
            summaryItem.Aggregate = GridAggregateFunction.Sum
            summaryItem.FormatString = Convert.ToString(summaryTDS)
            summaryRowItem.Add(summaryItem)

            summaryItem = New GridViewSummaryItem()
            summaryItem.Name = "TotalTaxDeducted"
            summaryItem.Aggregate = GridAggregateFunction.Count
            summaryItem.FormatString = Convert.ToString(summaryTotalTaxDeducted)
            summaryRowItem.Add(summaryItem)

            ' Only this total is skipped when it is Nothing. The others are added in every case.
            If Not summaryTotalTaxDeposited Is Nothing Then

                summaryItem = New GridViewSummaryItem()
                summaryItem.Name = "TotalTaxDeposited"
                summaryItem.Aggregate = GridAggregateFunction.Count
                summaryItem.FormatString = Convert.ToString(summaryTotalTaxDeposited)
                summaryRowItem.Add(summaryItem)
            End If


            Dgv_Deductee.SummaryRowsBottom.Add(summaryRowItem)
            ' Pinning keeps the totals row visible at the bottom while the rows scroll.
            If Dgv_Deductee.MasterView.SummaryRows.Count > 0 Then
                Dgv_Deductee.MasterView.SummaryRows(0).IsPinned = True
                Dgv_Deductee.MasterView.SummaryRows(0).PinPosition = PinnedRowPosition.Bottom
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Dgv_Deductee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Dgv_Deductee.KeyPress
        ' Keys.Escape and Keys.Enter have the same numeric values as the Escape and Enter
        ' characters, so they can be compared with Asc directly.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        ElseIf Asc(e.KeyChar) = 43 Then
            ' Code 43 is the '+' character and 45 the '-' character, which step one page forward
            ' or back. BindingSource clamps Position to the list, so '+' on the last page stays
            ' there.
            BindingSource1.Position += 1
        ElseIf Asc(e.KeyChar) = 45 Then
            BindingSource1.Position -= 1
        ElseIf Asc(e.KeyChar) = Keys.Enter AndAlso Dgv_Deductee.SelectedRows.Count > 0 Then
            ' Simulates a double-click on the first selected row with the first column, so Enter
            ' follows the same editor path with the selected row's index.
            Dgv_Deductee_CellDoubleClick(sender, New GridViewCellEventArgs(Dgv_Deductee.SelectedRows(0), Dgv_Deductee.Columns(0), Nothing))
        End If
    End Sub

    Private Sub ExportWithDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportWithDataToolStripMenuItem.Click
        Dim dt As New DataTable
        ' TranIDTable is emptied on every FillDGV. An empty table means there are no transactions
        ' to export.
        dt = ClsDLDataManager.getTable("Select * From TranIDTable", True, False)
        If dt.Rows.Count = 0 Then
            dt = Nothing
            ShowMessage("No Transaction Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' RecptID is sent as the last export collected it, and it may still be Nothing here.
        ExportEmpFile("TRANSACTIONSHEET.xls", RecptID, 3, gCurrentFormCode, gCurrentFinyear)
    End Sub

    ''' <summary>
    ''' The structure file name follows year and form code. Example: 2026 with 26Q gives
    ''' TRANSACTIONSHEET_2026_26Q.xls, 2025 with 26Q gives TRANSACTIONSHEET_2025_26Q.xls, 2025 with
    ''' 24Q gives TRANSACTIONSHEET24Q.xls, 2013 to 2024 give TRANSACTIONSHEET plus the form code,
    ''' and earlier years give TRANSACTIONSHEET.xls.
    ''' </summary>
    Private Sub ExportStructureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportStructureToolStripMenuItem.Click
        If gCurrentFinyear >= 2026 Then
            ExportFile("TRANSACTIONSHEET_2026_" & gCurrentFormCode & ".xls", gCurrentFormCode)
        ElseIf gCurrentFinyear >= 2025 Then

            If gCurrentFormCode = "24Q" Then
                ExportFile("TRANSACTIONSHEET" & gCurrentFormCode & ".xls", gCurrentFormCode)
            Else
                ExportFile("TRANSACTIONSHEET_2025_" & gCurrentFormCode & ".xls", gCurrentFormCode)
            End If
        ElseIf gCurrentFinyear >= 2013 Then
            ExportFile("TRANSACTIONSHEET" & gCurrentFormCode & ".xls", gCurrentFormCode)
        Else
            ExportFile("TRANSACTIONSHEET.xls", gCurrentFormCode)
        End If
    End Sub


    ''' <summary>
    ''' Stores the 1-based quarter, checks whether the quarter is open elsewhere, and adjusts the
    ''' editing commands to match before reloading the grid.
    ''' </summary>
    Private Sub TlsCmbQuarter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsCmbQuarter.SelectedIndexChanged
        gCurrentQuarter = TlsCmbQuarter.SelectedIndex + 1
        ' While the quarter is open elsewhere, the new, edit, delete, import and attach commands
        ' are disabled and collapsed. This is the only guard on TlsEditTrns and TlsNewTrns, since
        ' their handlers do not check the lock themselves.
        If ChkOpenUser(My.Settings.gCurrentOrgID.ToString(), strUser, gCurrentFinyear, "Q" & gCurrentQuarter, gCurrentFormCode) Then
            TlsNewTrns.Enabled = False
            TlsNewTrns.Visibility = ElementVisibility.Collapsed

            TlsEditTrns.Enabled = False
            TlsEditTrns.Visibility = ElementVisibility.Collapsed
            TlsDeleteTrns.Enabled = False
            TlsDeleteTrns.Visibility = ElementVisibility.Collapsed

            TstrBtnImport.Enabled = False
            TstrBtnImport.Visibility = ElementVisibility.Collapsed
            CommandBarButton1.Enabled = False
            CommandBarButton1.Visibility = ElementVisibility.Collapsed


        Else
            TlsNewTrns.Enabled = True
            TlsNewTrns.Visibility = ElementVisibility.Visible

            TlsEditTrns.Enabled = True
            TlsEditTrns.Visibility = ElementVisibility.Visible
            TlsDeleteTrns.Enabled = True
            TlsDeleteTrns.Visibility = ElementVisibility.Visible
            TstrBtnImport.Enabled = True
            TstrBtnImport.Visibility = ElementVisibility.Visible
            CommandBarButton1.Enabled = True
            CommandBarButton1.Visibility = ElementVisibility.Visible
        End If


        ' Navigator layout is held while the page list is rebuilt.
        BindingNavigator1.SuspendLayout()
        FillDGV()
        BindingNavigator1.ResumeLayout()
    End Sub

    Private Sub TlsSearchType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsSearchType.SelectedIndexChanged
        ' Picking a search type only enables the box, and loading waits for Go. Index 0 means no
        ' search, so the text is cleared and the unfiltered list is reloaded.
        If TlsSearchType.SelectedIndex > 0 Then
            TlsSearch.Enabled = True
        Else

            TlsSearch.Enabled = False
            TlsSearch.Text = ""
            BindingNavigator1.SuspendLayout()
            FillDGV()
            BindingNavigator1.ResumeLayout()
        End If
    End Sub

    Private Sub TlsSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TlsSearch.KeyPress
        ' Code 39 is the apostrophe character, and typing it into the search box is suppressed.
        If Asc(e.KeyChar) = 39 Then
            e.Handled = True
        End If
    End Sub
    Private Sub TlsSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TlsSearch.TextChanged


        ' Go is shown only while the box holds text.
        If Len(TlsSearch.Text) > 0 Then
            TlsGo.VisibleInStrip = True
        Else
            TlsGo.VisibleInStrip = False
        End If
    End Sub

    Private Sub TlsGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsGo.Click
        ' Reloads from the first query with the current search type and text.
        FillDGV()
    End Sub

    ''' <summary>
    ''' Starts a new entry with the default older editor, whatever the year. The quarter global is
    ''' set from the combo, and the form closes after the dialog.
    ''' </summary>
    Private Sub TlsNewTran_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Try
            If Me.TlsCmbQuarter.SelectedIndex = 0 Then
                gCurrentQuarter = 1
            ElseIf Me.TlsCmbQuarter.SelectedIndex = 1 Then
                gCurrentQuarter = 2
            ElseIf Me.TlsCmbQuarter.SelectedIndex = 2 Then
                gCurrentQuarter = 3
            ElseIf Me.TlsCmbQuarter.SelectedIndex = 3 Then
                gCurrentQuarter = 4
            End If

            Try
                ' The + is evaluated before &, so 2024 gives 24 + 1 = 25 and the label reads
                ' 202425.
                FrmTabMaster.LblFinYearValue.Text = gCurrentFinyear & CInt(gCurrentFinyear.ToString.Substring(2, 2)) + 1
                FrmTabMaster.LblDeducteesPAN.Text = ""
            Catch ex As Exception

            End Try

            ' An empty gCurrentTransaction marks the editor session as new. The button text then
            ' depends only on whether the form code is 26Q.
            If Not whetherChallan Then
                gCurrentTransaction = ""
                If gCurrentFormCode.ToLower = "26q" Then

                    frmOtherSectionCalculation.BtnCreateEmp.Text = "Create New Recepient"
                Else
                    frmOtherSectionCalculation.BtnCreateEmp.Text = "Create New Employee"
                End If
                frmOtherSectionCalculation.ShowDialog(Me)
                Me.Close()
            Else
                FrmTaxDepositTrial.ShowDialog(Me)
                Me.Close()



            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the current row's DeducteeID. It returns an empty string when the grid has no rows
    ''' or the cell is empty. The argument is not read.
    ''' </summary>
    Friend Function EditTrans(ByVal DeducteeID As String) As String
        EditTrans = ""
        If Me.Dgv_Deductee.RowCount > 0 Then
            If Len(Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells("DeducteeID").Value) > 0 Then
                EditTrans = Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells("DeducteeID").Value.ToString


            Else
                EditTrans = ""
                Exit Function
            End If
        End If
    End Function

    ''' <summary>
    ''' Edits through the default older editor for every year, unlike TlsEditTrns_Click, which picks
    ''' the editor by year.
    ''' </summary>
    Private Sub TlsEditTrans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Try
            If Me.Dgv_Deductee.RowCount > 0 Then
                ' A negative row index means the current cell is in the header.
                If Dgv_Deductee.CurrentCell.RowIndex < 0 Then
                    Exit Sub
                End If

                If Not IsNothing(Dgv_Deductee.CurrentRow) Then

                    ' The ID is saved to the settings before the editor opens, as in the
                    ' double-click path.
                    My.Settings.G_DeducteeID = Convert.ToString(Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells("DeducteeID").Value)
                    My.Settings.Save()
                    Try
                        FrmTabMaster.LblFinYearValue.Text = gCurrentFinyear & CInt(gCurrentFinyear.ToString.Substring(2, 2)) + 1
                        FrmTabMaster.LblDeducteesPAN.Text = ""
                    Catch ex As Exception

                    End Try

                    If Not whetherChallan Then


                        gCurrentTransaction = Convert.ToString(Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells("TransactionID").Value)
                        frmOtherSectionCalculation.ChallanSerial = Convert.ToString(Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells("ChallanSerial").Value)
                        If Me.TlsCmbQuarter.SelectedIndex = 0 Then
                            gCurrentQuarter = 1
                        ElseIf Me.TlsCmbQuarter.SelectedIndex = 1 Then
                            gCurrentQuarter = 2
                        ElseIf Me.TlsCmbQuarter.SelectedIndex = 2 Then
                            gCurrentQuarter = 3
                        ElseIf Me.TlsCmbQuarter.SelectedIndex = 3 Then
                            gCurrentQuarter = 4
                        End If
                        frmOtherSectionCalculation.ShowDialog(Me)
                    Else
                        FrmTaxDepositTrial.ShowDialog(Me)


                    End If
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub TlsDeleteTran_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Try
            If Me.Dgv_Deductee.RowCount > 0 Then
                If ShowMessage("Do you wish to delete the selected Transaction", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then

                    ' Deletes only the current row's transaction through ClsDLTransaction and then
                    ' reloads the whole view.
                    Dim clstx As New ClsDLTransaction(Convert.ToString(Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells("TransactionID").Value), False, 0)
                    clstx.DeleteTransaction(Convert.ToString(Dgv_Deductee.Rows(Dgv_Deductee.CurrentRow.Index).Cells("TransactionID").Value))


                    FillDGV()
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    Private Sub TlsRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsRefresh.Click
        ' Only the text is cleared. The chosen search type stays and goes to FillDGV with the
        ' empty text.
        TlsSearch.Text = ""
        FillDGV()
    End Sub

    ''' <summary>
    ''' Opens an editor for a new transaction, picked by year like the edit paths. Outside challan
    ''' mode, the editors from 2013 on are embedded in FrmRegular's panel with FromFDICalculation
    ''' set and Save &amp; Next disabled. In challan mode they run modally, followed by the tax
    ''' deposit form, and this form closes.
    ''' </summary>
    Private Sub TlsNewTrns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsNewTrns.Click
        Try
            Select Case TlsCmbQuarter.SelectedIndex
                Case 0 : gCurrentQuarter = 1
                Case 1 : gCurrentQuarter = 2
                Case 2 : gCurrentQuarter = 3
                Case 3 : gCurrentQuarter = 4

            End Select


            Try
                FrmTabMaster.LblFinYearValue.Text = gCurrentFinyear & CInt(gCurrentFinyear.ToString.Substring(2, 2)) + 1
                FrmTabMaster.LblDeducteesPAN.Text = ""
            Catch ex As Exception

            End Try
            If gCurrentFinyear >= 2026 Then
                Dim frmOSC2026 As New frmOtherSectionCalculation2026
                If whetherChallan = False Then

                    gCurrentTransaction = ""
                    frmOSC2026.FromFDICalculation = True
                    frmOSC2026.TopLevel = False

                    FrmRegular.PnlMain.Controls.Add(frmOSC2026)
                    frmOSC2026.Dock = DockStyle.Fill
                    frmOSC2026.ShowInTaskbar = False
                    frmOSC2026.tlsBtnSaveNext.Enabled = False


                    ' For 26Q, 27Q and 27EQ the button offers a new recipient and Button1 is
                    ' hidden. Every other form code offers a new employee and shows Button1.
                    If gCurrentFormCode.ToLower = "26q" Or gCurrentFormCode.ToLower = "27q" Or gCurrentFormCode.ToLower = "27eq" Then
                        frmOSC2026.BtnCreateEmp.Text = "Create New Recepient"
                        frmOSC2026.Button1.Visible = False
                    Else
                        frmOSC2026.BtnCreateEmp.Text = "Create New Employee"
                        frmOSC2026.Button1.Visible = True

                    End If
                    frmOSC2026.Show()
                    frmOSC2026.BringToFront()
                Else
                    ' The modal editor is placed over FrmTabParent's main panel, below this form's
                    ' command bar. Example: panel top 60 and bar height 40 give Top 118, and a 600
                    ' panel with a 22 status strip gives Height 569.
                    frmOSC2026.Top = FrmTabParent.pnlMain.Top + RadCommandBar1.Height + 18
                    frmOSC2026.Left = FrmTabParent.pnlMain.Left + 1
                    frmOSC2026.Height = FrmTabParent.pnlMain.Height - (FrmTabParent.StatusStrip.Height + 9)
                    frmOSC2026.Width = FrmTabParent.pnlMain.Width - 6
                    frmOSC2026.ShowInTaskbar = False
                    frmOSC2026.tlsBtnSaveNext.Enabled = False

                    frmOSC2026.BringToFront()
                    frmOSC2026.ShowDialog(Me)
                    FrmTaxDepositTrial2026.Show()
                    Me.Close()
                End If
            ElseIf gCurrentFinyear >= 2013 Then
                Dim frmGOSG As New frmOtherSectionCalculation2013
                If whetherChallan = False Then

                    gCurrentTransaction = ""
                    frmGOSG.FromFDICalculation = True
                    frmGOSG.TopLevel = False

                    FrmRegular.PnlMain.Controls.Add(frmGOSG)
                    frmGOSG.Dock = DockStyle.Fill
                    frmGOSG.ShowInTaskbar = False
                    frmGOSG.tlsBtnSaveNext.Enabled = False


                    If gCurrentFormCode.ToLower = "26q" Or gCurrentFormCode.ToLower = "27q" Or gCurrentFormCode.ToLower = "27eq" Then
                        frmGOSG.BtnCreateEmp.Text = "Create New Recepient"
                        frmGOSG.Button1.Visible = False
                    Else
                        frmGOSG.BtnCreateEmp.Text = "Create New Employee"
                        frmGOSG.Button1.Visible = True

                    End If
                    frmGOSG.Show()
                    frmGOSG.BringToFront()
                Else
                    frmGOSG.Top = FrmTabParent.pnlMain.Top + RadCommandBar1.Height + 18
                    frmGOSG.Left = FrmTabParent.pnlMain.Left + 1
                    frmGOSG.Height = FrmTabParent.pnlMain.Height - (FrmTabParent.StatusStrip.Height + 9)
                    frmGOSG.Width = FrmTabParent.pnlMain.Width - 6
                    frmGOSG.ShowInTaskbar = False
                    frmGOSG.tlsBtnSaveNext.Enabled = False

                    frmGOSG.BringToFront()
                    frmGOSG.ShowDialog(Me)
                    FrmTaxDepositTrial2013.Show()
                    Me.Close()
                End If
            Else

                ' The older editor is a shared default instance. Its state is set again before
                ' each modal show, and TlsRefresh.PerformClick reloads the grid afterwards so the
                ' new entry appears.
                frmOtherSectionCalculation.tlsBtnSaveNext.Enabled = False
                If whetherChallan = False Then
                    gCurrentTransaction = ""
                    frmOtherSectionCalculation.Close()
                    If gCurrentFormCode.ToLower = "26q" Or gCurrentFormCode.ToLower = "27q" Or gCurrentFormCode.ToLower = "27eq" Then
                        frmOtherSectionCalculation.BtnCreateEmp.Text = "Create New Recepient"
                    Else
                        frmOtherSectionCalculation.BtnCreateEmp.Text = "Create New Employee"
                    End If

                    frmOtherSectionCalculation.newtransation = True
                    frmOtherSectionCalculation.SectionFromEdit = False
                    frmOtherSectionCalculation.ShowInTaskbar = False
                    frmOtherSectionCalculation.ShowDialog(Me)
                    TlsRefresh.PerformClick()

                Else
                    frmOtherSectionCalculation.ShowInTaskbar = False
                    frmOtherSectionCalculation.ShowDialog(Me)
                    TlsRefresh.PerformClick()
                    FrmTaxDepositTrial.Show()
                    Me.Close()
                End If
            End If


        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub

    Private Sub TlsEditTrns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsEditTrns.Click
        ' The pinned summary row can be current, so it is rejected before any editor is set up.
        If TypeOf (Dgv_Deductee.MasterTemplate.CurrentRow) Is GridViewSummaryRowInfo Then

            Exit Sub
        End If

        Try
            frmOtherSectionCalculation.tlsBtnSaveNext.Enabled = True
            If Me.Dgv_Deductee.RowCount > 0 Then
                ' From here on every branch uses this index, not the event row used by the
                ' double-click path.
                Dim Index = Me.Dgv_Deductee.MasterTemplate.CurrentRow.Index
                If gCurrentFinyear >= 2026 Then
                    If Not IsNothing(Dgv_Deductee.CurrentRow) Then
                        My.Settings.G_DeducteeID = Convert.ToString(Dgv_Deductee.Rows(Index).Cells("DeducteeID").Value)
                        My.Settings.Save()
                        Dim frmOSC2026 As New frmOtherSectionCalculation2026
                        If whetherChallan = False Then

                            If Index = Me.Dgv_Deductee.RowCount - 1 Then
                                currentTransIndex = Index
                            Else
                                currentTransIndex = Index + 1
                            End If


                            frmOSC2026.TopLevel = False

                            FrmRegular.PnlMain.Controls.Add(frmOSC2026)
                            frmOSC2026.Dock = DockStyle.Fill
                            frmOSC2026.ShowInTaskbar = False
                            frmOSC2026.tlsBtnSaveNext.Enabled = True
                            ' A row without a TransactionID leaves the created editor in the panel
                            ' without showing it.
                            If Len(Convert.ToString(Dgv_Deductee.Rows(Index).Cells("TransactionID").Value)) > 0 Then

                                gCurrentTransaction = Convert.ToString(Dgv_Deductee.Rows(Index).Cells("TransactionID").Value)
                                If Len(gCurrentTransaction) > 0 Then
                                    SetSectionCode(gCurrentTransaction, gCurrentFinyear)
                                End If
                                frmOSC2026.ChallanSerial = Convert.ToString(Dgv_Deductee.Rows(Index).Cells("ChallanSerial").Value)
                                frmOSC2026.SectionFromEdit = True
                                frmOSC2026.Newtransation = False

                                frmOSC2026.ShowInTaskbar = False
                                frmOSC2026.Show()
                                frmOSC2026.BringToFront()
                            End If
                        Else

                            ' Challan mode sizes the editor over FrmTabParent's panel in the same
                            ' way as TlsNewTrns_Click and shows it modally.
                            frmOSC2026.Top = FrmTabParent.pnlMain.Top + Me.RadCommandBar1.Height + 18
                            frmOSC2026.Left = FrmTabParent.pnlMain.Left + 1
                            frmOSC2026.Height = (FrmTabParent.pnlMain.Height - (FrmTabParent.StatusStrip.Height + 9))
                            frmOSC2026.Width = FrmTabParent.pnlMain.Width - 6
                            frmOSC2026.ShowInTaskbar = False
                            frmOSC2026.ShowDialog(Me)
                            frmOSC2026.BringToFront()
                            FrmTaxDepositTrial2026.Show()
                        End If
                    End If
                ElseIf gCurrentFinyear >= 2013 Then
                    If Not IsNothing(Dgv_Deductee.CurrentRow) Then
                        My.Settings.G_DeducteeID = Convert.ToString(Dgv_Deductee.Rows(Index).Cells("DeducteeID").Value)
                        My.Settings.Save()
                        Dim frmGOS As New frmOtherSectionCalculation2013
                        If whetherChallan = False Then

                            If Index = Me.Dgv_Deductee.RowCount - 1 Then
                                currentTransIndex = Index
                            Else
                                currentTransIndex = Index + 1
                            End If


                            frmGOS.TopLevel = False

                            FrmRegular.PnlMain.Controls.Add(frmGOS)
                            frmGOS.Dock = DockStyle.Fill
                            frmGOS.ShowInTaskbar = False
                            frmGOS.tlsBtnSaveNext.Enabled = True
                            If Len(Convert.ToString(Dgv_Deductee.Rows(Index).Cells("TransactionID").Value)) > 0 Then

                                gCurrentTransaction = Convert.ToString(Dgv_Deductee.Rows(Index).Cells("TransactionID").Value)
                                If Len(gCurrentTransaction) > 0 Then
                                    SetSectionCode(gCurrentTransaction, gCurrentFinyear)
                                End If
                                frmGOS.ChallanSerial = Convert.ToString(Dgv_Deductee.Rows(Index).Cells("ChallanSerial").Value)
                                frmGOS.SectionFromEdit = True
                                frmGOS.Newtransation = False

                                frmGOS.ShowInTaskbar = False
                                frmGOS.Show()
                                frmGOS.BringToFront()
                            End If
                        Else

                            frmGOS.Top = FrmTabParent.pnlMain.Top + Me.RadCommandBar1.Height + 18
                            frmGOS.Left = FrmTabParent.pnlMain.Left + 1
                            frmGOS.Height = (FrmTabParent.pnlMain.Height - (FrmTabParent.StatusStrip.Height + 9))
                            frmGOS.Width = FrmTabParent.pnlMain.Width - 6
                            frmGOS.ShowInTaskbar = False
                            frmGOS.ShowDialog(Me)
                            frmGOS.BringToFront()
                            FrmTaxDepositTrial2013.Show()
                        End If
                    End If
                Else
                    If Not IsNothing(Dgv_Deductee.CurrentRow) Then
                        My.Settings.G_DeducteeID = Convert.ToString(Dgv_Deductee.Rows(Index).Cells("DeducteeID").Value)
                        My.Settings.Save()
                        If whetherChallan = False Then
                            If Index = Me.Dgv_Deductee.RowCount - 1 Then
                                currentTransIndex = Index
                            Else
                                currentTransIndex = Index + 1
                            End If
                            ' The older path runs the editor modally and then reloads the grid
                            ' through TlsRefresh.
                            frmOtherSectionCalculation.tlsBtnSaveNext.Enabled = True
                            If Len(Convert.ToString(Dgv_Deductee.Rows(Index).Cells("TransactionID").Value)) > 0 Then
                                gCurrentTransaction = Convert.ToString(Dgv_Deductee.Rows(Index).Cells("TransactionID").Value)
                                If Len(gCurrentTransaction) > 0 Then
                                    SetSectionCode(gCurrentTransaction)
                                End If
                                frmOtherSectionCalculation.ChallanSerial = Convert.ToString(Dgv_Deductee.Rows(Index).Cells("ChallanSerial").Value)
                                frmOtherSectionCalculation.SectionFromEdit = True
                                frmOtherSectionCalculation.newtransation = False
                                frmOtherSectionCalculation.ShowInTaskbar = False
                                frmOtherSectionCalculation.ShowDialog(Me)
                                frmOtherSectionCalculation.BringToFront()
                                TlsRefresh.PerformClick()
                            End If
                        Else
                            frmOtherSectionCalculation.ShowInTaskbar = False
                            frmOtherSectionCalculation.ShowDialog(Me)
                            frmOtherSectionCalculation.BringToFront()
                            TlsRefresh.PerformClick()
                            FrmTaxDepositTrial.Show()
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' When finyear is 2013 or later, it reads the transaction's section code for that year from
    ''' the 2013 table. Otherwise, including the default 0, it reads the section code of the challan
    ''' the transaction belongs to and writes it to every transaction on that challan. Example:
    ''' transaction T1 on challan C5 with code X makes every C5 transaction carry X. Errors are only
    ''' logged.
    ''' </summary>
    Sub SetSectionCode(ByVal TransactionID As String, Optional ByVal finyear As Integer = 0)
        Try

            Dim sectionCode As String = String.Empty
            If finyear >= 2013 Then
                sectionCode = ClsDLDataManager.GetScalarValue("select sectioncode from deducteetransactions2013 where transactionid = '" & Replace(TransactionID, "'", "''") & "' and finyear=" & finyear & " ")
            Else
                sectionCode = ClsDLDataManager.GetScalarValue("select sectioncode from headentrytaxdeposit where challanid = (select challanid from deducteetransactions where transactionid = '" & Replace(TransactionID, "'", "''") & "')")
                ClsDLDataManager.executequery("update deducteetransactions set sectioncode = '" & Replace(sectionCode, "'", "''") & "' where challanid = (select challanid from deducteetransactions where transactionid = '" & Replace(TransactionID, "'", "''") & "')", True)
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every selected transaction with one IN-list statement and then removes their
    ''' ChallanTranSerial rows. The grid reloads once both deletions report success. For 24Q,
    ''' UpSalaryWholeTax then runs once per collected DeducteeID, and the grid reloads again.
    ''' </summary>
    Private Sub TlsDeleteTrns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsDeleteTrns.Click
        Try
            ' The arrays are sized to the selection, but only slot i (0) receives a statement.
            Dim deleteTransactiosn(Dgv_Deductee.SelectedRows.Count - 1) As String
            Dim deleteChallanTransactiosn(Dgv_Deductee.SelectedRows.Count - 1) As String
            Dim arraylistTransactionID As New ArrayList
            Dim i = 0
            If Dgv_Deductee.SelectedRows.Count = 0 Then
                Exit Sub
            End If
            Dim transactionIDColl(Dgv_Deductee.SelectedRows.Count - 1) As String
            Dim J = 0
            Dim deducteeIDArr(Dgv_Deductee.SelectedRows.Count - 1) As String
            ' arraylistTransactionID collects the DeducteeIDs. The TransactionIDs go to
            ' transactionIDColl.
            For Each row As GridViewDataRowInfo In Dgv_Deductee.SelectedRows
                deducteeIDArr(J) = Convert.ToString(row.Cells("DeducteeID").Value)
                transactionIDColl(J) = Convert.ToString(row.Cells("TransactionID").Value)
                arraylistTransactionID.Add(deducteeIDArr(J))
                J += 1
            Next
            If J > 0 Then


                If ShowMessage("Do you wish to delete the selected Transaction", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    Dim transactionString As String = ""
                    ' Apostrophes are doubled and each ID is quoted. Example: T1 and T2 give
                    ' 'T1','T2', and from 2013 the statement becomes Delete from
                    ' DeducteeTransactions2013 where transactionid in('T1','T2').
                    transactionString = "'" & String.Join("','", transactionIDColl.Select(Function(t) Replace(t, "'", "''"))) & "'"

                    transactionString = IIf(transactionString.Length > 0, transactionString, String.Empty)
                    deleteTransactiosn(i) = "Delete from DeducteeTransactions" & IIf(gCurrentFinyear >= 2013, "2013", "") & " where transactionid in(" & transactionString & ")"
                    deleteChallanTransactiosn(i) = "Delete from ChallanTranSerial where TransactionID in(" & transactionString & ")"
                End If
            End If

            ' The serial-link deletion runs only after the transaction deletion succeeds.
            If ClsDLDataManager.executeTransaction(deleteTransactiosn) Then
                Dim isDeleteChallan As Boolean = ClsDLDataManager.executeTransaction(deleteChallanTransactiosn)
                If isDeleteChallan Then
                    FillDGV()
                End If


                If gCurrentFormCode = "24Q" Then
                    For j = 0 To arraylistTransactionID.Count - 1

                        UpSalaryWholeTax(My.Settings.gCurrentOrgID.ToString(), gCurrentFinyear, arraylistTransactionID(j).ToString)

                    Next
                    FillDGV()
                End If

            End If

        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub


    Private Sub Dgv_Deductee_ViewCellFormatting(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles Dgv_Deductee.ViewCellFormatting
        Try
            ' Only header cells wrap and resize. Together with the 50-pixel header row set in
            ' Load, this lets long titles show in full.
            If TypeOf e.CellElement Is GridHeaderCellElement Then
                CType(e.CellElement, LightVisualElement).TextWrap = True
                CType(e.CellElement, RadElement).AutoSize = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the attachment dialog for the quarter as a whole, with an empty TranID and type 3. A
    ''' missing combo selection falls back to quarter 1. Nothing happens when the grid is empty.
    ''' </summary>
    Private Sub CommandBarButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton1.Click
        If Dgv_Deductee.RowCount = 0 Then
            Exit Sub
        End If

        Dim qtr As Integer
        Select Case TlsCmbQuarter.SelectedIndex
            Case 0 : qtr = 1
            Case 1 : qtr = 2
            Case 2 : qtr = 3
            Case 3 : qtr = 4
            Case Else
                qtr = 1
        End Select

        Dim frmattach As New FrmAttachFiles
        frmattach.TranType = 3
        frmattach.OrgID = My.Settings.gCurrentOrgID.ToString()
        frmattach.TranID = ""
        frmattach.iFrmCode = gCurrentFormCode
        frmattach.iQtr = qtr
        frmattach.ShowDialog(Me)
    End Sub

    Private Sub TlsCmbQuarter_SelectedIndexChanging(ByVal sender As Object, ByVal e As PositionChangingCancelEventArgs) Handles TlsCmbQuarter.SelectedIndexChanging
        ' For unregistered users, any quarter after the first is cancelled and the demo dialog is
        ' shown instead.
        If bRegisteredUser = False And e.Position > 0 Then
            e.Cancel = True
            Dim demoForm As New frmDemo
            demoForm.ShowDialog(Me)
        Else

        End If
    End Sub

    Private Sub FrmTransactionParameter_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' The page list is cleared before the new size applies. FillDGV then rebuilds it with CInt
        ' of the chosen text, so "50" gives 50 rows per page.
        tables.Clear()
        BindingNavigator1.SuspendLayout()
        pageSize = CInt(ToolStripComboBox1.Text)
        FillDGV()
        BindingNavigator1.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Re-saves every entry of the quarter. Pages from 0 are read with the current pageSize and no
    ''' search until an empty page comes back. Each row is opened in a hidden editor and saved
    ''' through tlsBtnSaveClose_Click with messages suppressed. All years before 2026 use the 2013
    ''' editor here. An error on a row is logged and the loop goes on with the next row; the
    ''' success message is shown only when every row was saved.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        If MsgBox("This process may take time to perform. Do you want to proceed?", MsgBoxStyle.OkCancel, sProdName) = MsgBoxResult.Ok Then
            Dim ds As New DataSet
            ' pageno is an Int16 page counter that starts at 0 and moves up by one after each
            ' page.
            Dim pageno As Int16
            Dim allSaved As Boolean = True

            pageno = 0
            While (True)
                ' Mode 0 with every search slot empty reads the quarter's unfiltered rows, one
                ' page at a time.
                ds = ClsDLDataManager.GetAnnexureData(My.Settings.gCurrentOrgID, gCurrentQuarter, gCurrentFinyear, gCurrentFormCode, pageno, 0, pageSize,
                                                      "", "", "", "", "")
                If ds.Tables(0).Rows.Count <= 0 Then
                    Exit While
                End If
                For Each row As DataRow In ds.Tables(0).Rows
                    Try
                        Debug.Print(row(0))
                        ' Each row's DeducteeID is saved to the settings before its editor is
                        ' created, as in the interactive paths.
                        My.Settings.G_DeducteeID = Convert.ToString(row("DeducteeID"))
                        My.Settings.Save()
                        If gCurrentFinyear >= 2026 Then

                            Dim frmOSC2026 As New frmOtherSectionCalculation2026
                            frmOSC2026.TopLevel = False

                            FrmRegular.PnlMain.Controls.Add(frmOSC2026)
                            frmOSC2026.Dock = DockStyle.Fill
                            frmOSC2026.ShowInTaskbar = False
                            frmOSC2026.tlsBtnSaveNext.Enabled = True
                            If Len(Convert.ToString(row("TransactionID"))) > 0 Then

                                gCurrentTransaction = Convert.ToString(row("TransactionID"))
                                If Len(gCurrentTransaction) > 0 Then
                                    SetSectionCode(gCurrentTransaction, gCurrentFinyear)
                                End If
                                frmOSC2026.ChallanSerial = Convert.ToString(row("ChallanSerial"))
                                frmOSC2026.SectionFromEdit = True
                                frmOSC2026.Newtransation = False

                                If Len(gCurrentTransaction) < 1 Then
                                    Exit Sub
                                End If

                                ' The editor is shown behind the other panel content, message
                                ' boxes are switched off, and its save-and-close handler is called
                                ' directly with this click's arguments.
                                frmOSC2026.Show()
                                frmOSC2026.SendToBack()
                                frmOSC2026.IsToShowMessage = False
                                frmOSC2026.tlsBtnSaveClose_Click(sender, e)
                            End If


                        Else

                            Dim frmGOSG As New frmOtherSectionCalculation2013
                            frmGOSG.TopLevel = False

                            FrmRegular.PnlMain.Controls.Add(frmGOSG)
                            frmGOSG.Dock = DockStyle.Fill
                            frmGOSG.ShowInTaskbar = False
                            frmGOSG.tlsBtnSaveNext.Enabled = True
                            If Len(Convert.ToString(row("TransactionID"))) > 0 Then

                                gCurrentTransaction = Convert.ToString(row("TransactionID"))
                                If Len(gCurrentTransaction) > 0 Then
                                    SetSectionCode(gCurrentTransaction, gCurrentFinyear)
                                End If
                                frmGOSG.ChallanSerial = Convert.ToString(row("ChallanSerial"))
                                frmGOSG.SectionFromEdit = True
                                frmGOSG.Newtransation = False

                                If Len(gCurrentTransaction) < 1 Then
                                    Exit Sub
                                End If

                                frmGOSG.Show()
                                frmGOSG.SendToBack()
                                frmGOSG.IsToShowMessage = False
                                frmGOSG.tlsBtnSaveClose_Click(sender, e)
                            End If
                        End If

                    Catch ex As Exception
                        ' Clearing allSaved makes the run end with the error message instead of
                        ' the success message, while the remaining rows are still processed.
                        allSaved = False
                        Clslogger.LogInfo(ex)
                    End Try
                Next

                pageno += 1
            End While
            If allSaved Then
                MsgBox("Data has been updated successfully.", MsgBoxStyle.Information, sProdName)
            Else
                getErrorMsg()
            End If
        End If
    End Sub

    Private Sub TlsCmbQuarter_SelectedIndexChanged(ByVal sender As Object, ByVal e As PositionChangedEventArgs) Handles TlsCmbQuarter.SelectedIndexChanged

    End Sub

    Private Sub TlsSearchType_SelectedIndexChanged(ByVal sender As Object, ByVal e As PositionChangedEventArgs) Handles TlsSearchType.SelectedIndexChanged

    End Sub
End Class

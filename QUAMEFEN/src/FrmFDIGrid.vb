' Lists fixed-deposit interest user records for the current organisation and financial year in a
' Telerik grid, and lets the user search, add, edit, delete, import and export them. fillGrid is
' the single refresh path: it builds a SELECT from the quarter combo, the search type and text,
' and SortBy, binds the result, then hides bookkeeping columns and renames headers, after which
' DataBindingComplete pins a totals row. The form shares state with the rest of the program
' through globals such as gCurrentQuarter, gCurrentTransaction, ChallanEdit and
' My.Settings.gCurrentOrgID, which the add and edit handlers set before opening frmFDICalculation
' inside FrmRegular's main panel. Load must run first: fillGrid does nothing until formloaded is
' True, and LoadType keeps the search-type handler from refreshing while Load is still setting up.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports System.IO
Public Class FrmFDIGrid
    Private sec As New GenricClass.Section
    ''' <summary>
    ''' Gate for fillGrid; it stays False until Load has set up the quarter and search controls, so
    ''' change events fired earlier cannot query with half-initialised settings.
    ''' </summary>
    Private formloaded As Boolean = False
    ''' <summary>
    ''' True only for the duration of Load, so TlsSearchType_SelectedIndexChanged skips its refresh
    ''' and Load's own fillGrid call is the one that fills the grid.
    ''' </summary>
    Private LoadType As Boolean
    ''' <summary>
    ''' Set to True by tlsChallan281_Click just before the TaxChallan dialog is shown.
    ''' </summary>
    Public IsBlankChallan As Boolean = False
    ''' <summary>
    ''' Column name appended verbatim after ORDER BY in every query fillGrid builds; Load sets it to
    ''' GLHeadID.
    ''' </summary>
    Dim SortBy As String = ""
    ''' <summary>
    ''' Index of the row after the one being opened for editing, or the same index when that row is
    ''' the last one; set by TlsEditChln_Click and the double-click handler.
    ''' </summary>
    Friend currentTransIndex As Integer

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Setting DialogResult on a form shown with ShowDialog closes it and returns Cancel to the
        ' caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub FrmFDIGrid_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Enter

    End Sub
    Private Sub FrmFDIGrid_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Restores the main window caption to product and organisation, replacing the FD-specific
        ' title set in Load.
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub
    Private Sub FrmFDIGrid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F9 moves keyboard focus to the search-type selector.
        If e.KeyCode = Keys.F9 Then
            TlsSearchType.Select()
            TlsSearchType.Focus()
        End If
    End Sub
    Private Sub FrmFDIGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        LoadType = True
        ' Falls back to a default form code when no code has been chosen yet, so the ChkOpenUser
        ' and attachment calls always get a value.
        If IsNothing(gCurrentFormCode) Then
            gCurrentFormCode = "26Q"
        End If
        ' A taller header row gives room for the wrapped header text set up in
        ' DgvOrgList_ViewCellFormatting.
        Me.DgvOrgList.MasterView.TableHeaderRow.Height = 50
        FrmRegular.Text = sProdName & gCurrentOrgName & " - FD Interest User Details"
        Me.TlsCmbQuarter.Focus()
        SortBy = "GLHeadID"
        ' Users at level 2 get a view-only screen: quarter change, add, edit, delete, reset,
        ' search and import or export tools are disabled.
        If UserAuthLevel = 2 Then
            Me.TlsCmbQuarter.Enabled = False
            Me.TlsNewChln.Enabled = False
            Me.TlsEditChln.Enabled = False
            Me.TlsDeleteChallan.Enabled = False
            Me.ToolStripButton2.Enabled = False
            Me.TlsSearchType.Enabled = False
            Me.TlsExportImport.Enabled = False
            Me.ToolStripDropDownButton1.Enabled = False
        End If
        ' Search options exist only from financial year 2020; their positions 0 to 3 match the
        ' SelectedIndex branches in fillGrid, and selecting index 0 here runs the search-type
        ' handler, which LoadType keeps from refreshing.
        If gCurrentFinyear >= 2020 Then
            ' Search Type as Customer/Adm No, Name, PAN
            Me.TlsSearchType.Items.Clear()
            Me.TlsSearchType.Items.Add("ALL")
            Me.TlsSearchType.Items.Add("Adm/Customer No")
            Me.TlsSearchType.Items.Add("Name")
            Me.TlsSearchType.Items.Add("PAN")
            Me.TlsSearchType.SelectedIndex = 0
        End If
        ' Set before the quarter is selected so that the explicit fillGrid call below is allowed
        ' to run.
        formloaded = True
        If bRegisteredUser = True Then
            Try
                ' Maps the stored quarter 1 to 4 onto combo positions 0 to 3, for example quarter
                ' 3 gives index 2; if setting the index throws, the first quarter is used instead.
                Me.TlsCmbQuarter.SelectedIndex = gCurrentQuarter - 1
            Catch ex As Exception
                Me.TlsCmbQuarter.SelectedIndex = 0
            End Try
        Else
            ' Unregistered users are kept on the first quarter;
            ' TlsCmbQuarter_SelectedIndexChanging also cancels any later attempt to move past it.
            If Me.TlsCmbQuarter.SelectedIndex <> -1 Then
                TlsCmbQuarter.SelectedIndex = 0
            Else
                TlsCmbQuarter.SelectedIndex = 0
            End If
        End If
        ' Single grid load for the form's opening, after quarter, search type and sort order are
        ' all in place.
        fillGrid()
        LoadType = False
    End Sub
    Friend Sub fillGrid()
        Try
            If formloaded Then

                ' Removes the totals row so DgvOrgList_DataBindingComplete, which adds one only
                ' when none exists, builds a fresh one for the new data.
                Me.DgvOrgList.SummaryRowsBottom.Clear()
                Dim gstrSQL As String = String.Empty
                Dim Formcode = gCurrentFormCode
                Dim dtChallan As New DataTable
                Dim sQtr As String
                Dim ChQtr As Integer
                ' Turns the quarter combo position into a month list and quarter number, for
                ' example position 2 gives (7,8,9) and 3; any other position is reset to the first
                ' quarter.
                Select Case Me.TlsCmbQuarter.SelectedIndex
                    Case 0
                        sQtr = "(1,2,3)"
                        ChQtr = 1
                    Case 1
                        sQtr = "(4,5,6)"
                        ChQtr = 2
                    Case 2
                        sQtr = "(7,8,9)"
                        ChQtr = 3
                    Case 3
                        sQtr = "(10,11,12)"
                        ChQtr = 4
                    Case Else
                        sQtr = "(1,2,3)"
                        TlsCmbQuarter.SelectedIndex = 0
                        ChQtr = 1
                End Select

                ' A query is built only for financial year 2020 and later; for earlier years
                ' gstrSQL stays empty.
                Select Case (gCurrentFinyear)
                    Case Is >= 2020

                        ' Every variant keeps only rows of the current organisation whose maturity
                        ' year is at least the financial year and whose maturity date is today or
                        ' later, so a deposit that matured yesterday is left out even when its
                        ' year passes the year test.
                        If Len(Me.TlsSearch.Text) > 0 Then
                            If Me.TlsSearchType.SelectedIndex = 1 Then
                                ' Customer number and PAN are matched exactly; apostrophes are
                                ' doubled so the typed text stays one SQL string literal.
                                gstrSQL = "SELECT ItemID, GLHeadID, CustomerNum, Name, PAN, EffectiveDate, FDPeriod, MaturityDate, Address, ROI, FDAmount, MaturityValue, FDRNum, ModOfInterest, InterestPayablePeriod, InterestPaid, Status, iif(IsTDSApplicable=1,'Yes','No') as IsTDSApplicable, iif(IsResident=1,'Yes','No') as IsResident, ChallanAttachedID, OrgID, CreatedBy, CreatedDate, UpdatedBy, UpdatedDate FROM FDInterestUserData where Orgid = '" + My.Settings.gCurrentOrgID.ToString() + "' and Year(MaturityDate) >= " & gCurrentFinyear & " and CONVERT(datetime, '" + DateTime.Now.ToString("yyyy-MM-dd") + "', 120) <= MaturityDate  and CustomerNum = '" + Replace(Me.TlsSearch.Text, "'", "''") + "' order by " & SortBy & ""
                            ElseIf Me.TlsSearchType.SelectedIndex = 2 Then
                                ' Name is matched with wildcards on both sides, so any name
                                ' containing the typed text is listed.
                                gstrSQL = "SELECT ItemID, GLHeadID, CustomerNum, Name, PAN, EffectiveDate, FDPeriod, MaturityDate, Address, ROI, FDAmount, MaturityValue, FDRNum, ModOfInterest, InterestPayablePeriod, InterestPaid, Status, iif(IsTDSApplicable=1,'Yes','No') as IsTDSApplicable, iif(IsResident=1,'Yes','No') as IsResident, ChallanAttachedID, OrgID, CreatedBy, CreatedDate, UpdatedBy, UpdatedDate FROM FDInterestUserData where Orgid = '" + My.Settings.gCurrentOrgID.ToString() + "' and Year(MaturityDate) >= " & gCurrentFinyear & " and CONVERT(datetime, '" + DateTime.Now.ToString("yyyy-MM-dd") + "', 120) <= MaturityDate  and Name like '%" + Replace(Me.TlsSearch.Text, "'", "''") + "%' order by " & SortBy & ""
                            ElseIf Me.TlsSearchType.SelectedIndex = 3 Then
                                gstrSQL = "SELECT ItemID, GLHeadID, CustomerNum, Name, PAN, EffectiveDate, FDPeriod, MaturityDate, Address, ROI, FDAmount, MaturityValue, FDRNum, ModOfInterest, InterestPayablePeriod, InterestPaid, Status, iif(IsTDSApplicable=1,'Yes','No') as IsTDSApplicable, iif(IsResident=1,'Yes','No') as IsResident, ChallanAttachedID, OrgID, CreatedBy, CreatedDate, UpdatedBy, UpdatedDate FROM FDInterestUserData where Orgid = '" + My.Settings.gCurrentOrgID.ToString() + "' and Year(MaturityDate) >= " & gCurrentFinyear & " and CONVERT(datetime, '" + DateTime.Now.ToString("yyyy-MM-dd") + "', 120) <= MaturityDate  and PAN = '" + Replace(Me.TlsSearch.Text, "'", "''") + "' order by " & SortBy & ""
                            End If
                        Else
                            ' Without search text every active deposit of the organisation for the
                            ' year is listed.
                            gstrSQL = "SELECT ItemID, GLHeadID, CustomerNum, Name, PAN, EffectiveDate, FDPeriod, MaturityDate, Address, ROI, FDAmount, MaturityValue, FDRNum, ModOfInterest, InterestPayablePeriod, InterestPaid, Status, iif(IsTDSApplicable=1,'Yes','No') as IsTDSApplicable, iif(IsResident=1,'Yes','No') as IsResident, ChallanAttachedID, OrgID, CreatedBy, CreatedDate, UpdatedBy, UpdatedDate FROM FDInterestUserData where Orgid = '" + My.Settings.gCurrentOrgID.ToString() + "' and Year(MaturityDate) >= " & gCurrentFinyear & " and CONVERT(datetime, '" + DateTime.Now.ToString("yyyy-MM-dd") + "', 120) <= MaturityDate order by " & SortBy & ""
                        End If
                End Select

                Try
                    ' An exception from the query or binding is caught here and ignored, leaving
                    ' the grid bound to whatever it showed before.
                    dtChallan = ClsDLDataManager.getTable(gstrSQL, True, False)
                    DgvOrgList.DataSource = dtChallan
                    dtChallan.Dispose()
                Catch ex As Exception

                End Try
                ' Identifier and audit columns stay in the data source for the handlers that read
                ' them, such as ItemID and OrgID, but are hidden from view.
                If DgvOrgList.Columns.Count > 0 Then
                    Me.DgvOrgList.Columns("ItemID").IsVisible = False
                    Me.DgvOrgList.Columns("ChallanAttachedID").IsVisible = False
                    Me.DgvOrgList.Columns("OrgID").IsVisible = False
                    Me.DgvOrgList.Columns("CreatedBy").IsVisible = False
                    Me.DgvOrgList.Columns("CreatedDate").IsVisible = False
                    Me.DgvOrgList.Columns("UpdatedBy").IsVisible = False
                    Me.DgvOrgList.Columns("UpdatedDate").IsVisible = False
                    ' The casts throw when a date column was not created as a
                    ' GridViewDateTimeColumn; that case is ignored and the default formatting
                    ' stays.
                    Try
                        CType(Me.DgvOrgList.Columns("EffectiveDate"), GridViewDateTimeColumn).Format = DateTimePickerFormat.Custom
                        CType(Me.DgvOrgList.Columns("MaturityDate"), GridViewDateTimeColumn).FormatString = "{0:d}"
                    Catch ex As Exception
                    End Try
                End If
                ' These renames run even when the grid has no columns; a missing column raises an
                ' exception that the outer Catch absorbs, so the remaining headers are then left
                ' as they were.
                Me.DgvOrgList.Columns("GLHeadID").HeaderText = "GL Head ID"
                Me.DgvOrgList.Columns("CustomerNum").HeaderText = "Adm/Customer No"
                Me.DgvOrgList.Columns("FDRNum").HeaderText = "Fixed Deposit Receipt Number"
                Me.DgvOrgList.Columns("EffectiveDate").HeaderText = "Opening/Effective date of FD"
                Me.DgvOrgList.Columns("FDPeriod").HeaderText = "FD Period"
                Me.DgvOrgList.Columns("MaturityDate").HeaderText = "Maturity Date"
                Me.DgvOrgList.Columns("FDAmount").HeaderText = "FD Amount"
                Me.DgvOrgList.Columns("MaturityValue").HeaderText = "Maturity Amount"
                Me.DgvOrgList.Columns("ModOfInterest").HeaderText = "Mode Of Interest"
                Me.DgvOrgList.Columns("InterestPayablePeriod").HeaderText = "Interest Payable for this period"
                Me.DgvOrgList.Columns("InterestPaid").HeaderText = "Interest Paid"
                Me.DgvOrgList.Columns("IsTDSApplicable").HeaderText = "Is TDS Applicable"
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TstrBtnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub TstrCboFormCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub TstrCboFinancialYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
#Region "challan"
    ''' <summary>
    ''' Sets gCurrentQuarter from the combo, records the selected row's OrgID in saved settings and
    ''' shows FrmTaxDepositTrial; with an empty grid the form is shown without touching the
    ''' organisation setting.
    ''' </summary>
    Private Sub TlsNewChallan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ChallanEdit = False
            ' Disposing the default instance makes the next reference to FrmTaxDepositTrial create
            ' a fresh form, so nothing from an earlier entry carries over.
            If Not FrmTaxDepositTrial.IsDisposed Then
                FrmTaxDepositTrial.Dispose()
                FrmTaxDepositTrial.Close()
            End If
            gCurrentTransaction = ""
            If Me.TlsCmbQuarter.SelectedIndex = 0 Then
                gCurrentQuarter = 1
            ElseIf Me.TlsCmbQuarter.SelectedIndex = 1 Then
                gCurrentQuarter = 2
            ElseIf Me.TlsCmbQuarter.SelectedIndex = 2 Then
                gCurrentQuarter = 3
            ElseIf Me.TlsCmbQuarter.SelectedIndex = 3 Then
                gCurrentQuarter = 4
            End If
            If DgvOrgList.RowCount > 0 Then
                ' A current cell with a negative row index means no data row is selected, so
                ' nothing is opened.
                If DgvOrgList.CurrentCell.RowIndex < 0 Then Exit Sub
                If IsNothing(DgvOrgList.CurrentRow) = False Then
                    If DgvOrgList.CurrentCell.RowIndex <> -1 And DgvOrgList.CurrentCell.ColumnIndex <> -1 Then
                        My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.Rows(DgvOrgList.CurrentCell.RowIndex).Cells("OrgID").Value)
                        My.Settings.Save()
                        ChallanEdit = False
                        FrmTaxDepositTrial.Show()
                    End If
                End If
            Else
                FrmTaxDepositTrial.Show()
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the current row's record in frmFDICalculation for editing, keyed by its ItemID through
    ''' gCurrentTransaction and with ChallanEdit set to True.
    ''' </summary>
    Private Sub TlsEditChallan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If DgvOrgList.CurrentRow Is Nothing Then
                Exit Sub
            ElseIf DgvOrgList.CurrentRow.Index <> -1 Then
                ChallanEdit = True
                gCurrentTransaction = Convert.ToString(DgvOrgList.CurrentRow.Cells("ItemID").Value)
                gCurrentFinyear = gCurrentFinyear
                ' Disposing first lets the default instance be recreated clean for the newly
                ' chosen record.
                If Not frmFDICalculation.IsDisposed Then
                    frmFDICalculation.Dispose()
                End If
                gCurrentTransaction = Convert.ToString(DgvOrgList.CurrentRow.Cells("ItemID").Value)
                gCurrentFinyear = gCurrentFinyear
                ' A form must stop being top-level before it can be added to another control's
                ' collection; it is then docked to fill FrmRegular's main panel.
                frmFDICalculation.TopLevel = False
                FrmRegular.PnlMain.Controls.Add(frmFDICalculation)
                frmFDICalculation.Dock = DockStyle.Fill
                ChallanEdit = True
                frmFDICalculation.BringToFront()
                frmFDICalculation.Show()
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        Finally
            ' Runs whether or not opening succeeded; since Show does not wait, the refresh happens
            ' as soon as the editor appears, not after editing ends.
            fillGrid()
        End Try

    End Sub

    ''' <summary>
    ''' Keeps gCurrentQuarter and the main window's quarter label in step with the combo, then shows
    ''' or hides the editing tools for the chosen quarter.
    ''' </summary>
    Private Sub TlsCmbQuarter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsCmbQuarter.SelectedIndexChanged
        If Me.TlsCmbQuarter.SelectedIndex = 0 Then
            gCurrentQuarter = 1
        ElseIf Me.TlsCmbQuarter.SelectedIndex = 1 Then
            gCurrentQuarter = 2
        ElseIf Me.TlsCmbQuarter.SelectedIndex = 2 Then
            gCurrentQuarter = 3
        ElseIf Me.TlsCmbQuarter.SelectedIndex = 3 Then
            gCurrentQuarter = 4
        End If
        FrmRegular.lblQuarter.Text = "Quarter " & gCurrentQuarter
        ' ChkOpenUser is asked with the organisation, user, year, a quarter tag such as Q3 and the
        ' form code; when it returns True the add, edit, delete, import/export and attachment
        ' buttons are collapsed and disabled, otherwise all five are shown and enabled.
        If ChkOpenUser(My.Settings.gCurrentOrgID.ToString, strUser, gCurrentFinyear, "Q" & gCurrentQuarter, gCurrentFormCode) = True Then
            Me.TlsNewChln.Enabled = False
            Me.TlsNewChln.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            Me.TlsEditChln.Enabled = False
            Me.TlsEditChln.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            Me.TlsDeleteChallan.Enabled = False
            Me.TlsDeleteChallan.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            Me.ToolStripDropDownButton1.Enabled = False
            Me.ToolStripDropDownButton1.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            Me.CommandBarButton2.Enabled = False
            Me.CommandBarButton2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Else
            Me.TlsNewChln.Enabled = True
            Me.TlsNewChln.Visibility = Telerik.WinControls.ElementVisibility.Visible
            Me.TlsEditChln.Enabled = True
            Me.TlsEditChln.Visibility = Telerik.WinControls.ElementVisibility.Visible
            Me.TlsDeleteChallan.Enabled = True
            Me.TlsDeleteChallan.Visibility = Telerik.WinControls.ElementVisibility.Visible
            Me.ToolStripDropDownButton1.Enabled = True
            Me.ToolStripDropDownButton1.Visibility = Telerik.WinControls.ElementVisibility.Visible
            Me.CommandBarButton2.Enabled = True
            Me.CommandBarButton2.Visibility = Telerik.WinControls.ElementVisibility.Visible
        End If
    End Sub

    Private Sub TlsCmbOrg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Any choice other than ALL enables the search box and Go button; ALL clears the text,
    ''' disables both and relists everything, except during Load.
    ''' </summary>
    Private Sub TlsSearchType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsSearchType.SelectedIndexChanged
        If Me.TlsSearchType.SelectedIndex > 0 Then
            Me.TlsSearch.Enabled = True
            Me.TlsGo.Enabled = True
        Else
            Me.TlsSearch.Text = ""
            Me.TlsSearch.Enabled = False
            Me.TlsGo.Enabled = False
            Me.TlsSearchType.ResumeLayout(True)
            If LoadType = False Then fillGrid()
        End If
    End Sub
    Private Sub TlsGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsGo.Click
        fillGrid()
    End Sub
    Private Sub TlsSearch_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TlsSearch.KeyPress
        ' Character code 39 is the apostrophe; swallowing it keeps it out of typed search text,
        ' while pasted apostrophes are still doubled by fillGrid.
        If Asc(e.KeyChar) = 39 Then
            e.Handled = True
        End If
    End Sub
    Private Sub TlsSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsSearch.TextChanged
        ' The Go button appears in the command strip only while there is search text to apply.
        If Len(Me.TlsSearch.Text) > 0 Then
            Me.TlsGo.VisibleInStrip = True
        Else
            Me.TlsGo.VisibleInStrip = False
        End If
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click ' Resets the filters
        ' Selecting ALL already refreshes through the search-type handler when the index actually
        ' changes; the explicit call covers the case where ALL was already selected.
        Me.TlsSearchType.SelectedIndex = 0
        fillGrid()
    End Sub
    ''' <summary>
    ''' ItemID values handed to ExportEmpFile by the export handler.
    ''' </summary>
    Private ChallanId() As String
    ''' <summary>
    ''' Collects the ItemID of each grid row into ChallanId at the row's own position; the array
    ''' grows only when a row with a non-null ItemID is reached, so rows 0 and 2 valid with row 1
    ''' null give three slots with slot 1 empty.
    ''' </summary>
    Sub GetChallanIDtoExport()
        ReDim ChallanId(0)
        For i As Int16 = 0 To DgvOrgList.Rows.Count - 1
            If Not IsDBNull(DgvOrgList.Rows(i).Cells("ItemID").Value) Then
                ReDim Preserve ChallanId(i)
                ChallanId(i) = Convert.ToString(DgvOrgList.Rows(i).Cells("ItemID").Value)
            End If
        Next
    End Sub
#End Region
    ''' <summary>
    ''' Despite the handler's name it exports: with an empty grid it warns and stops, and only from
    ''' financial year 2020 does it write FDUsersData.xls from the ChallanId list.
    ''' </summary>
    Private Sub ImportToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportToolStripMenuItem.Click
        Try
            If Me.DgvOrgList.RowCount = 0 Then
                ShowMessage("No Data To Export", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If gCurrentFinyear >= 2020 Then
                ExportEmpFile("FDUsersData.xls", ChallanId, 7, "FDUsers", gCurrentFinyear)
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Starts a new record: sets gCurrentQuarter from the combo, clears gCurrentTransaction and
    ''' ChallanEdit, and opens frmFDICalculation in FrmRegular's main panel, or from the pre-2013
    ''' branch shows FrmTaxDepositTrial modally.
    ''' </summary>
    Private Sub TlsNewChln_Click(sender As Object, e As EventArgs) Handles TlsNewChln.Click
        Try
            ChallanEdit = False
            Select Case Me.TlsCmbQuarter.SelectedIndex
                Case 0
                    gCurrentQuarter = 1
                Case 1
                    gCurrentQuarter = 2

                Case 2
                    gCurrentQuarter = 3
                Case 3
                    gCurrentQuarter = 4
            End Select
            Select Case gCurrentFinyear
                Case Is >= 2013
                    ' Disposing the default instance forces a fresh frmFDICalculation, so the
                    ' empty gCurrentTransaction set next is what the new form starts from.
                    If Not frmFDICalculation.IsDisposed Then
                        frmFDICalculation.Dispose()
                    End If
                    gCurrentTransaction = ""
                    frmFDICalculation.TopLevel = False
                    FrmRegular.PnlMain.Controls.Add(frmFDICalculation)
                    frmFDICalculation.Dock = DockStyle.Fill
                    ' With rows present, the current row's OrgID becomes the saved organisation
                    ' before the editor opens; both a current row and a current column are
                    ' required, so the editor is not opened without them.
                    If Me.DgvOrgList.RowCount > 0 Then
                        If IsNothing(DgvOrgList.CurrentRow) = False Then
                            If DgvOrgList.CurrentRow.Index <> -1 And DgvOrgList.CurrentColumn.Index <> -1 Then
                                My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.Rows(DgvOrgList.CurrentRow.Index).Cells("OrgID").Value)
                                My.Settings.Save()
                                ChallanEdit = False
                                frmFDICalculation.BringToFront()
                                frmFDICalculation.Show()
                                frmFDICalculation.BringToFront()
                            End If
                        End If
                    Else
                        frmFDICalculation.BringToFront()
                        frmFDICalculation.Show()
                        frmFDICalculation.BringToFront()
                    End If
                Case Else
                    If Not FrmTaxDepositTrial.IsDisposed Then
                        FrmTaxDepositTrial.Dispose()
                    End If
                    gCurrentTransaction = ""
                    frmFDICalculation.TopLevel = False
                    FrmRegular.PnlMain.Controls.Add(frmFDICalculation)
                    frmFDICalculation.Dock = DockStyle.Fill

                    If Me.DgvOrgList.RowCount > 0 Then
                        If DgvOrgList.CurrentRow.Index < 0 Then
                            Exit Sub
                        End If
                        If IsNothing(DgvOrgList.CurrentRow) = False Then
                            If DgvOrgList.CurrentRow.Index <> -1 And DgvOrgList.CurrentColumn.Index <> -1 Then
                                My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.Rows(DgvOrgList.CurrentRow.Index).Cells("OrgID").Value)
                                My.Settings.Save()
                                ChallanEdit = False
                                FrmTaxDepositTrial.BringToFront()
                                ' The OK button is made visible before the dialog opens so the
                                ' entry can be confirmed.
                                FrmTaxDepositTrial.tlsBtnTaxDtOk.VisibleInStrip = True 'Enable Ok button before opening form
                                FrmTaxDepositTrial.BringToFront()
                                FrmTaxDepositTrial.ShowDialog(Me)
                            End If
                        End If
                    Else
                        FrmTaxDepositTrial.BringToFront()
                        FrmTaxDepositTrial.ShowDialog(Me)
                        FrmTaxDepositTrial.BringToFront()
                    End If

            End Select
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the selected record for editing in frmFDICalculation; the summary row and rows with an
    ''' empty ItemID are skipped.
    ''' </summary>
    Private Sub TlsEditChln_Click(sender As Object, e As EventArgs) Handles TlsEditChln.Click
        Try
            If DgvOrgList.CurrentRow Is Nothing Then
                Exit Sub
            End If
            ' The pinned totals row can be current, but it carries no record, so editing stops
            ' there.
            If TypeOf DgvOrgList.MasterTemplate.CurrentRow Is GridViewSummaryRowInfo Then
                Exit Sub
            End If
            Dim rowIndex As Integer = DgvOrgList.MasterTemplate.CurrentRow.Index
            ' Stores the row after the current one, for example row 4 of 10 gives 5, while the
            ' last row, 9 of 10, stores 9 itself.
            If rowIndex = DgvOrgList.RowCount - 1 Then
                currentTransIndex = rowIndex
            Else
                currentTransIndex = rowIndex + 1
            End If
            If DgvOrgList.Rows(rowIndex).Index = -1 Then
                Exit Sub
            End If
            ChallanEdit = True
            ' An empty ItemID means there is no saved record to load, so nothing is opened.
            If Len(Convert.ToString(DgvOrgList.Rows(rowIndex).Cells("ItemID").Value)) > 0 Then
                gCurrentTransaction = Convert.ToString(DgvOrgList.Rows(rowIndex).Cells("ItemID").Value)
                gCurrentFinyear = gCurrentFinyear
                If Not frmFDICalculation.IsDisposed Then
                    frmFDICalculation.Dispose()
                End If
                frmFDICalculation.TopLevel = False
                FrmRegular.PnlMain.Controls.Add(frmFDICalculation)
                frmFDICalculation.Dock = DockStyle.Fill
                ChallanEdit = True
                frmFDICalculation.ShowInTaskbar = False
                frmFDICalculation.BringToFront()
                frmFDICalculation.Show()
                frmFDICalculation.BringToFront()
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            ' Refreshes right after the non-modal editor is shown, and also after any failure.
            fillGrid()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes every selected record after one confirmation, sending each ItemID to
    ''' ClsDLChallan.DeleteFDDetails in its own one-element array along with the financial year.
    ''' </summary>
    Private Sub TlsDeleteChallan_Click(sender As Object, e As EventArgs) Handles TlsDeleteChallan.Click
        Try
            If DgvOrgList.RowCount = 0 Then
                Exit Sub
            End If
            ChallanEdit = False
            Dim ChallanId(0) As String
            Dim rowindex As Integer = 0
            If DgvOrgList.SelectedRows.Count = 0 Then
                Exit Sub
            Else
                ' The array is sized to the selection count, for example three selected rows give
                ' slots 0 to 2, filled in the order the grid reports its selected rows.
                ReDim Preserve ChallanId((DgvOrgList.SelectedRows.Count - 1))
                For Each row As Telerik.WinControls.UI.GridViewDataRowInfo In DgvOrgList.SelectedRows
                    ChallanId(rowindex) = Convert.ToString(row.Cells("ItemID").Value)
                    rowindex = rowindex + 1
                Next
            End If

            ' A single slot left Nothing means no ItemID was collected, so neither the prompt nor
            ' any delete is run.
            If ChallanId.Length = 1 And IsNothing(ChallanId(0)) Then
                Exit Sub
            End If
            If ShowMessage("Do you want to delete this FD details", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = System.Windows.Forms.DialogResult.Yes Then
                For i As Integer = 0 To ChallanId.Length - 1
                    If Not IsNothing(ChallanId(i)) Then
                        Dim ChallanS(0) As String
                        ChallanS(0) = ChallanId(i)

                        ClsDLChallan.DeleteFDDetails(ChallanS, gCurrentFinyear)
                    End If
                Next
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            ' The grid is reloaded in every case, whether the user confirmed, declined or an error
            ' occurred.
            fillGrid()
        End Try
    End Sub
    ''' <summary>
    ''' Renumbers the current quarter's challan serials as 1, 2, 3 and so on in their existing
    ''' order, so after a deletion leaves serials 1, 3 and 4 they become 1, 2 and 3.
    ''' </summary>
    Public Sub ReSetSerialNumberOnDeletion()
        Dim ChallanStr As String = ""
        If gCurrentQuarter = 1 Then
            ChallanStr = "(1,2,3)"
        ElseIf gCurrentQuarter = 2 Then
            ChallanStr = "(4,5,6)"
        ElseIf gCurrentQuarter = 3 Then
            ChallanStr = "(7,8,9)"
        ElseIf gCurrentQuarter = 4 Then
            ChallanStr = "(10,11,12)"
        End If
        Dim dtChln As New DataTable
        ' From 2013 the challans are looked up through HeadEntryTaxDeposit2013, earlier through
        ' HeadEntryTaxDeposit, filtered by organisation, year, quarter and form code and ordered
        ' by current serial.
        If gCurrentFinyear >= 2013 Then
            dtChln = ClsDLDataManager.getTable("select CS.SerialNumber,CS.ChallnID from ChallanSerial CS inner join HeadEntryTaxDeposit2013 HET on HET.challanID = CS.ChallnID where HET.Orgid = '" + My.Settings.gCurrentOrgID + "' and HET.FinYear = " & gCurrentFinyear & " and HET.CH_Qtr = " & gCurrentQuarter & " and het.FormCode = '" & gCurrentFormCode & "' order by  CS.SerialNumber", True, False)
        Else
            dtChln = ClsDLDataManager.getTable("select CS.SerialNumber,CS.ChallnID from ChallanSerial CS inner join HeadEntryTaxDeposit HET on HET.challanID = CS.ChallnID where HET.Orgid = '" + My.Settings.gCurrentOrgID + "' and HET.FinYear = " & gCurrentFinyear & " and HET.CH_Qtr = " & gCurrentQuarter & " and het.FormCode = '" & gCurrentFormCode & "' order by  CS.SerialNumber", True, False)
        End If
        If dtChln.Rows.Count > 0 Then
            Dim increment As Integer = 1
            ' Each challan gets the same new number in ChallanSerial and ChallanTranSerial and,
            ' from 2013, as ChSrno in HeadEntryTaxDeposit2013; column 1 of the result is the
            ' challan ID.
            For i As Integer = 0 To dtChln.Rows.Count - 1
                'Updating SerialNumber Table
                ClsDLDataManager.executequery("update challanserial set SerialNumber =" & increment & " where ChallnID='" & dtChln.Rows(i)(1).ToString() & "' ", True)
                'Updating ChallanTranSerial Table
                ClsDLDataManager.executequery("update ChallanTranSerial set ChallanSerial =" & increment & " where ChallanID='" & dtChln.Rows(i)(1).ToString() & "' ", True)
                'Updating Transaction Table based on year of operation.
                If gCurrentFinyear >= 2013 Then
                    ClsDLDataManager.executequery("Update HeadEntryTaxDeposit2013 Set ChSrno =" & increment & " where challanID='" & dtChln.Rows(i)(1).ToString() + "' and orgid='" & My.Settings.gCurrentOrgID & "' and FinYear = " & gCurrentFinyear & " ", True)
                End If
                increment = increment + 1
            Next
        End If
    End Sub
    ''' <summary>
    ''' From financial year 2020, with rows present, opens FrmTaxChallanInfo for the current
    ''' organisation with two labels and the section selector collapsed, then closes this form once
    ''' that dialog returns.
    ''' </summary>
    Private Sub TlsReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If DgvOrgList.RowCount > 0 Then
            FrmTaxChallanInfo.orgname = My.Settings.gCurrentOrgID.ToString
            If gCurrentFinyear >= 2020 Then
                FrmTaxChallanInfo.ToolStripLabel2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                FrmTaxChallanInfo.ToolStripLabel1.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                FrmTaxChallanInfo.tlscmbsection.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                FrmTaxChallanInfo.ShowDialog(Me)
                FrmTaxChallanInfo.StartPosition = FormStartPosition.CenterParent
                Me.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Imports FD user rows from an Excel workbook: the file is checked by name and by its column
    ''' headers, then handed to FrmImportExcel, and the grid is reloaded after that dialog closes.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Try
            Dim excel As New OpenFileDialog
            With excel
                .Filter = "Excel Files(*.xls)|*.xls|(*.xlsx)|*.xlsx"
                .Title = sProdName
                .FileName = "FDUsersData.xls"
            End With
            If excel.ShowDialog() = DialogResult.OK Then
                ' Case is ignored because the name is upper-cased; IndexOf returns -1 when
                ' FDUSERSDATA is absent from the path, and a match at position 0 is rejected as
                ' well.
                If excel.FileName.ToUpper().IndexOf("FDUSERSDATA") < 1 Then
                    If excel.FileName = "" Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    Me.Cursor = Cursors.Default
                    ShowMessage("Wrong file selected, Please select Correct Deposit Excel file", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                Dim objcls As New ClsDLDataManager
                Dim daysOfMonth As String = ""
                Select Case gCurrentQuarter
                    Case 1
                        daysOfMonth = "(1,2,3)"
                    Case 2
                        daysOfMonth = "(4,5,6)"
                    Case 3
                        daysOfMonth = "(7,8,9)"
                    Case 4
                        daysOfMonth = "(10,11,12)"
                End Select
                Dim exportFileName As String = String.Empty
                Dim dsexcel As New DataSet
                ' The workbook is read only for financial year 2013 and later; earlier years close
                ' the dialog without importing.
                If gCurrentFinyear >= 2013 Then
                    dsexcel = objcls.FetchExcelData2013(excel.FileName, "FDUSERSDATA", 1, gCurrentFinyear, "")
                    If Not IsNothing(dsexcel) Then
                        If dsexcel.Tables.Count > 0 Then
                            If Not IsNothing(dsexcel) Then
                                dsexcel.Tables(0).TableName = "FDUSERSDATA"
                                ' And binds tighter than Or, so the file is rejected when both
                                ' expected headers are missing or when an email column is present;
                                ' a file with only one of the two headers passes this check.
                                If Not dsexcel.Tables(0).Columns.Contains("Adm/Customer Number") And Not dsexcel.Tables(0).Columns.Contains("Opening/Effective Date") Or dsexcel.Tables(0).Columns.Contains("email") Then
                                    ShowMessage("Wrong file selected, Please select Correct Excel Template file.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                    Exit Sub
                                End If
                                ' Errors raised while FrmImportExcel runs are ignored, and the
                                ' grid is still reloaded afterwards.
                                Try
                                    FrmImportExcel.DSOrg = dsexcel
                                    FrmImportExcel.sImpType = "FDUSERSDATA"
                                    FrmImportExcel.ShowDialog(Me)
                                Catch ex As Exception
                                End Try
                                fillGrid()
                            End If
                        End If
                    Else
                        ' A Nothing result from the Excel reader is reported as a format problem.
                        ShowMessage("Problem While Importing Data, Kindly check the Excel file Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub
    Private Sub ExportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToolStripMenuItem.Click
        ' Exports the grid data to FDUsersData.xls, only for financial year 2020 and later.
        If gCurrentFinyear >= 2020 Then
            ExportFile("FDUsersData.xls", "FDUsers")
        End If
    End Sub
    Private Sub ToolStripButtonGetAllChalan_Click(sender As Object, e As EventArgs)
        ' Runs only when IsConnectionAvailable returns True, and opens FrmChallanList for the
        ' current TAN, form code and the organisation's distinct bank BSR codes.
        If IsConnectionAvailable() = True Then
            Dim f As New FrmChallanList
            f.TanNo = gCurrentTaNNo
            ' Addition binds tighter than concatenation, so the last two digits plus one are added
            ' first: a year of 2021 gives 21 + 1 and the text 2021-22.
            f.FinYear = gCurrentFinyear & "-" & CInt(Strings.Right(gCurrentFinyear, 2)) + 1
            f.FormCode = gCurrentFormCode
            f.BankDt = ClsDLDataManager.getTable("Select Distinct BSRCODE from OrgBankDetails where orgid='" & My.Settings.gCurrentOrgID & "' ", True, False)
            f.ShowDialog(Me)
        End If
    End Sub
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the double-clicked record in frmFDICalculation; it is refused when ChkOpenUser reports
    ''' the quarter open by another user, on the totals row, and for level-2 users.
    ''' </summary>
    Private Sub DgvOrgList_CellDoubleClick(sender As Object, e As GridViewCellEventArgs) Handles DgvOrgList.CellDoubleClick
        Dim i As Integer
        Do
            If ChkOpenUser(My.Settings.gCurrentOrgID.ToString, strUser, gCurrentFinyear, "Q" & gCurrentQuarter, gCurrentFormCode) = True Then
                ShowMessage("Already Open by another user", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If TypeOf e.Row Is GridViewSummaryRowInfo Then
                Exit Sub
            End If
            ' Same next-row rule as TlsEditChln_Click: the row after the clicked one, or the
            ' clicked row itself when it is last.
            Dim rowIndex As Integer = e.RowIndex
            If rowIndex = DgvOrgList.RowCount - 1 Then
                currentTransIndex = rowIndex
            Else
                currentTransIndex = rowIndex + 1
            End If
            If UserAuthLevel = 2 Then
                Exit Sub
            End If
            Try
                If DgvOrgList.CurrentRow Is Nothing Then
                    Exit Sub
                End If
                If Not e.RowIndex = -1 Then
                    ChallanEdit = True
                    If Len(Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("ItemID").Value)) > 0 Then
                        ' i counts how many times the open step has been reached in this loop.
                        i = i + 1
                        gCurrentTransaction = Convert.ToString(DgvOrgList.Rows(e.RowIndex).Cells("ItemID").Value)
                        gCurrentFinyear = gCurrentFinyear
                        If Not frmFDICalculation.IsDisposed Then
                            frmFDICalculation.Dispose()
                        End If
                        ChallanEdit = True
                        frmFDICalculation.ShowInTaskbar = False
                        frmFDICalculation.TopLevel = False
                        FrmRegular.PnlMain.Controls.Add(frmFDICalculation)
                        frmFDICalculation.Dock = DockStyle.Fill
                        frmFDICalculation.BringToFront()
                        frmFDICalculation.Show()
                    End If
                End If
            Catch ex As Exception
                ' An exception caught while i is below 2 restarts the whole sequence from the top;
                ' once i has reached 2 the error is shown and logged and the loop ends.
                If i < 2 Then
                    Continue Do
                End If
                getErrorMsg()
                Clslogger.LogInfo(ex)
            Finally
            End Try
            ' Normal completion leaves the loop after a single pass.
            Exit Do
        Loop
    End Sub
    Private Sub DgvOrgList_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles DgvOrgList.ContextMenuOpening
        ' Right-clicking a row header shows no context menu.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Builds the pinned totals row once per binding, since fillGrid clears it before each reload:
    ''' column 2, CustomerNum in the query's column order, shows the literal Total, and FD amount,
    ''' maturity value, interest payable and interest paid are summed.
    ''' </summary>
    Private Sub DgvOrgList_DataBindingComplete(sender As Object, e As GridViewBindingCompleteEventArgs) Handles DgvOrgList.DataBindingComplete
        If DgvOrgList.RowCount > 0 And DgvOrgList.SummaryRowsBottom.Count = 0 Then
            Dim summary As New GridViewSummaryRowItem
            Dim summaryItem As New GridViewSummaryItem
            summaryItem.Name = DgvOrgList.Columns(2).Name
            ' Max is used only so the cell has an aggregate; a format string with no placeholder
            ' displays the fixed text Total.
            summaryItem.Aggregate = GridAggregateFunction.Max
            summaryItem.FormatString = "Total"
            summary.Add(summaryItem)

            Dim summaryItem1 As New GridViewSummaryItem
            summaryItem1.Name = "FDAmount"
            summaryItem1.Aggregate = GridAggregateFunction.Sum
            summary.Add(summaryItem1)

            Dim summaryItem2 As New GridViewSummaryItem
            summaryItem2.Name = "MaturityValue"
            summaryItem2.Aggregate = GridAggregateFunction.Sum
            summary.Add(summaryItem2)

            Dim summaryItem3 As New GridViewSummaryItem
            summaryItem3.Name = "InterestPayablePeriod"
            summaryItem3.Aggregate = GridAggregateFunction.Sum
            summary.Add(summaryItem3)

            Dim summaryItem4 As New GridViewSummaryItem
            summaryItem4.Name = "InterestPaid"
            summaryItem4.Aggregate = GridAggregateFunction.Sum
            summary.Add(summaryItem4)

            Me.DgvOrgList.SummaryRowsBottom.Add(summary)
            ' Pinning at the bottom keeps the totals visible while the rows scroll.
            Me.DgvOrgList.MasterView.SummaryRows(0).IsPinned = True
            Me.DgvOrgList.MasterView.SummaryRows(0).PinPosition = PinnedRowPosition.Bottom
        End If
    End Sub
    Private Sub DgvOrgList_SortChanged(sender As Object, e As GridViewCollectionChangedEventArgs) Handles DgvOrgList.SortChanged

    End Sub
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Reading Me.Handle creates the window; WS_EX_COMPOSITED makes Windows paint the form and
        ' its child controls together with double buffering, which reduces flicker when the grid
        ' redraws.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
        ' The handler cancels the command bar's customize menu every time it is about to open.
        AddHandler Me.RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub

    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Row deletion from the grid is cancelled, with a message, when ChkOpenUser reports the
    ''' quarter as already open by another user.
    ''' </summary>
    Private Sub DgvOrgList_UserDeletingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvOrgList.UserDeletingRow
        If ChkOpenUser(My.Settings.gCurrentOrgID.ToString, strUser, gCurrentFinyear, "Q" & gCurrentQuarter, gCurrentFormCode) = True Then
            e.Cancel = True
            ShowMessage("Already Open by another user", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
    End Sub
    Private Sub DgvOrgList_ViewCellFormatting(sender As Object, e As CellFormattingEventArgs) Handles DgvOrgList.ViewCellFormatting
        ' Header cells wrap and size to their text so long captions such as Interest Payable for
        ' this period fit the taller header row.
        If TypeOf e.CellElement Is GridHeaderCellElement Then
            With CType(e.CellElement, GridHeaderCellElement)
                .TextWrap = True
                .AutoSize = True
            End With
        End If
    End Sub
    ''' <summary>
    ''' With rows present, opens FrmAttachFiles for the current organisation, form code and the
    ''' quarter chosen in the combo, with no transaction ID; an unexpected combo position counts as
    ''' quarter 1.
    ''' </summary>
    Private Sub CommandBarButton2_Click(sender As Object, e As EventArgs) Handles CommandBarButton2.Click
        If DgvOrgList.RowCount = 0 Then
            Exit Sub
        Else
            Dim iQtr As Integer
            Select Case TlsCmbQuarter.SelectedIndex
                Case 0
                    iQtr = 1
                Case 1
                    iQtr = 2
                Case 2
                    iQtr = 3
                Case 3
                    iQtr = 4
                Case Else
                    iQtr = 1
            End Select
            Dim dg As New FrmAttachFiles()
            dg.TranType = 5
            dg.OrgID = My.Settings.gCurrentOrgID.ToString()
            dg.TranID = ""
            dg.iFrmCode = gCurrentFormCode
            dg.iQtr = iQtr
            dg.ShowDialog(Me)
        End If
    End Sub
    Private Sub FrmFDIGrid_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub
    Private Sub TlsCmbQuarter_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles TlsCmbQuarter.SelectedIndexChanging
        ' Unregistered users cannot move to any quarter after the first: the change is cancelled
        ' and a frmDemo dialog is shown instead.
        If bRegisteredUser = False And e.Position > 0 Then
            e.Cancel = True
            Dim dg As New frmDemo()
            dg.ShowDialog(Me)
        End If
    End Sub
    Private Sub tlsChallan281_Click(sender As Object, e As EventArgs)
        IsBlankChallan = True
        ' Addition binds tighter than concatenation, so a year of 2021 yields the text 2021-2022.
        TaxChallan.assyr = gCurrentFinyear & "-" & gCurrentFinyear + 1
        TaxChallan.Text = sProdName
        TaxChallan.BringToFront()
        TaxChallan.ShowDialog(Me)
    End Sub

End Class

' Shows a grid for annual and quarterly tax-return reporting and lets the user filter it, pick a
' quarter and section, print, and store acknowledgement numbers. The rows are either deductees or
' employees for the current organisation, or the organisation itself, depending on the global form
' code. Load sizes the form, fills the quarter and section combos, then calls FetchData and
' fillAchnoledgement. Nearly every later selection handler repeats that same pair of calls.
' FetchData turns the find panel into an SQL fragment (findText), maps the quarter combo to a
' month list and binds the grid through rp. The print handlers pass the selected row, findText and
' the form code to frmAuthorisedReportInfo or frmSelectEmployee. Option Compare Text makes every
' string comparison in this file, including Select Case, ignore letter case.
Option Compare Text

Imports System.IO
Imports Microsoft.Win32
Imports DataAccessLayer
Imports DataAccessLayer.ClsDLDataManager

Public Class frmAnnualQuarterReturns
    ''' <summary>
    ''' Organisation id passed to the report queries. FetchData's 16A/27D branch reads this field
    ''' and not the setting, so handlers copy My.Settings.gCurrentOrgID into it before calling
    ''' FetchData.
    ''' </summary>
    Private D_OrgCode As String
    ''' <summary>
    ''' Set to "Single", "Selected" or "All" by the double-click and print handlers just before they
    ''' open a report dialog. It is public, but this form only writes it.
    ''' </summary>
    Public menuitemvalue As String = ""
    ''' <summary>
    ''' Return-form name used as part of the key when reading and saving acknowledgement numbers.
    ''' </summary>
    Private AckFormName As String = ""
    ''' <summary>
    ''' Report data object. It supplies every grid data source and reads, deletes and adds
    ''' acknowledgement rows.
    ''' </summary>
    Private rp As New clsReport
    ''' <summary>
    ''' Primary screen width in pixels. The organisation handler uses it to size the grid columns.
    ''' </summary>
    Private ScreenWidth As Integer
    ''' <summary>
    ''' Fills the section combo for a form code and year, and converts a section's display text to
    ''' its code.
    ''' </summary>
    Private sec As New GenricClass.Section
    ''' <summary>
    ''' True until Load has set up the controls. The organisation handler does nothing while it is
    ''' True, and the quarter handler updates the global quarter only once it is False.
    ''' </summary>
    Private FirstTimeLoad As Boolean = True
    ''' <summary>
    ''' Re-entrancy guard for cmbField2_SelectedIndexChanged. That handler resets
    ''' cmbField2.SelectedIndex itself, and it clears this flag while it runs so the nested call
    ''' returns at once. It starts False, so cmbField2 changes made before Load sets it are ignored.
    ''' </summary>
    Dim andFlg As Boolean = False
    ''' <summary>
    ''' SQL condition fragment of the form " and (...) " built by FetchData from the find panel, or
    ''' empty when no filter applies. It is passed to the grid queries and handed to the print
    ''' dialogs.
    ''' </summary>
    Dim findText As String = ""
    ''' <summary>
    ''' Set by the caller before the form is shown. Load uses "26Q", "27Q" or "27D" to choose the
    ''' section list, and the utility launcher uses it for years before 2026.
    ''' </summary>
    Friend SelectedCode As String
    ''' <summary>
    ''' True while Load fills and positions the quarter combo, so TlsCmbQuarter_SelectedIndexChanged
    ''' returns without fetching data before setup is done.
    ''' </summary>
    Dim LoadType As Boolean = False
    Dim finYear As String = ""
    ''' <summary>
    ''' Set to 1 by ShowDataGridView when a deductee or employee row is sent to
    ''' frmAuthorisedReportInfo.
    ''' </summary>
    Public Auth12BACheck As Integer = 0
    ''' <summary>
    ''' Section text captured when "print all" is chosen, so the section in use at that moment is
    ''' kept.
    ''' </summary>
    Friend ReportsectionCode As String = ""

    ''' <summary>
    ''' After InitializeComponent, the constructor adds WS_EX_COMPOSITED to the window's extended
    ''' style. With that style Windows paints the form and its children together, double-buffered,
    ''' which reduces flicker when the grid and panels move or resize. Reading Me.Handle creates the
    ''' window handle if it does not exist yet.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)

        ' Add any initialization after the InitializeComponent() call.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening

    End Sub

    ''' <summary>
    ''' Cancelling DropDownOpening means the command bar's customise menu never opens.
    ''' </summary>
    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Refits the form to FrmTabMaster every time it is activated, so it follows changes in the
    ''' parent's size.
    ''' </summary>
    Private Sub frmAnnualQuarterReturns_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        FormSize()
    End Sub

    ''' <summary>
    ''' When the form is disposed, the main window's caption goes back to the product name and the
    ''' current organisation name.
    ''' </summary>
    Private Sub frmAnnualQuarterReturns_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub

    ''' <summary>
    ''' Key code 27 is Esc; pressing it closes the form and disposes it.
    ''' </summary>
    Private Sub frmAnnualQuarterReturns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The steps run in a fixed order. First size the form and grid. Then reset the find controls,
    ''' which are hidden until the find button is pressed. Then fill the quarter combo under the
    ''' LoadType guard, then the section combo. Only after all that does it fetch data and
    ''' acknowledgements, because both read these combos.
    ''' </summary>
    Private Sub frmAnnualQuarterReturns_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Try

            ' The organisation id is captured here once. Later handlers refresh it from the
            ' setting before they fetch.
            D_OrgCode = My.Settings.gCurrentOrgID.ToString()

            'Please donot change this order.
            Me.FormSize()

            ' The grid is first sized from the form's size after FormSize has set it. It is moved
            ' below the command bar once data is loaded.
            dgGridViewOrgEmp.Height = Me.Height - 10
            dgGridViewOrgEmp.Width = Me.Width

            ScreenWidth = Screen.PrimaryScreen.Bounds.Width

            ' FirstTimeLoad is cleared before the find combos are set. From here on, the quarter
            ' handler may update the global quarter.
            FirstTimeLoad = False
            ' cmbField2's handler returns at once while andFlg is still False. Setting its index
            ' here therefore cannot raise the "select AND or OR" message.
            cmbField1.SelectedIndex = 0
            cmbField2.SelectedIndex = 0
            ' The AND/OR combo is cleared and disabled, so only one find condition is possible
            ' until a first field is chosen.
            cmbAndOr.Text = ""
            cmbAndOr.Enabled = False

            ' andFlg is turned on only now that cmbField2 has its start value. From here, user
            ' changes to cmbField2 are checked against the AND/OR choice.
            andFlg = True

            pnlFind.Visible = False
            ' LoadType stays True while the combo is filled and positioned, so the quarter handler
            ' does not fetch data during setup.
            LoadType = True
            fillQuarter(TlsCmbQuarter)

            ' Registered users start on the global quarter. Other users keep whatever fillQuarter
            ' selected. Either way the global quarter and the main window label are then read back
            ' from the combo so all three agree; for example, index 2 shows "Quarter 2".
            If bRegisteredUser Then
                TlsCmbQuarter.SelectedIndex = gCurrentQuarter
            End If
            gCurrentQuarter = TlsCmbQuarter.SelectedIndex
            FrmRegular.lblQuarter.Text = "Quarter " & gCurrentQuarter

            ' Clearing LoadType lets later user changes to the quarter refetch the grid.
            LoadType = False

            ' The section list depends on SelectedCode. "27D" uses the "27EQ" section list and
            ' relabels ToolStripButton2. Any other code leaves the combo unfilled here.
            If SelectedCode = "26Q" Then
                sec.FillSection(tlscmbAnnualOtherSection, "26Q", CShort(gCurrentFinyear))
            ElseIf SelectedCode = "27Q" Then
                sec.FillSection(tlscmbAnnualOtherSection, "27Q", CShort(gCurrentFinyear))
            ElseIf SelectedCode = "27D" Then
                sec.FillSection(tlscmbAnnualOtherSection, "27EQ", CShort(gCurrentFinyear))
                ToolStripButton2.Text = "Form 27D NSDL Files"
            End If

            FetchData() 'Fetch Data before loading the AcItem

            'PrintAcknowledgement
            fillAchnoledgement()
            'Hide All Find related Object
            pnlFind.Visible = False

            ' With the find panel hidden, the grid starts right under the command bar and fills
            ' the rest of the form's height.
            dgGridViewOrgEmp.Height = Me.Height - RadCommandBar1.Height
            dgGridViewOrgEmp.Top = RadCommandBar1.Height
            TlsCmbQuarter.Focus()
        Catch ex As Exception
            ' Any exception during Load is shown through getErrorMsg and is not logged, unlike
            ' most other handlers in this file.
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Fits the form inside FrmTabMaster with fixed margins and places it at the top-left corner.
    ''' For example, a master of 1024×800 gives 1012×710.
    ''' </summary>
    Sub FormSize()
        Me.Height = FrmTabMaster.Height - 90
        Me.Width = FrmTabMaster.Width - 12
        Me.Location = New System.Drawing.Point(0, 0)
    End Sub

    ''' <summary>
    ''' mnths is an IN list such as "(4,5,6)" built by FetchData; an empty string drops the month
    ''' filter. For years before 2013 the method finds the matching challans in headentrytaxdeposit
    ''' for this organisation, year and section. It then writes the section code onto every
    ''' deducteetransactions row that belongs to those challans, one UPDATE per challan.
    ''' </summary>
    Private Sub SetSection(ByVal orgid As String, ByVal finyear As String, ByVal mnths As String, ByVal sectioncode As String)
        Dim dt As New DataTable
        ' From 2013 the challan lookup uses headentrytaxdeposit2013 and filters by organisation,
        ' year and month only, not by section.
        If gCurrentFinyear >= 2013 Then
            If Len(mnths) > 0 Then
                dt = getTable("select challanid from headentrytaxdeposit2013 where orgid = '" & orgid & "' and finyear = " & finyear & "  and challanmonth in " & mnths, True)
            Else
                dt = getTable("select challanid from headentrytaxdeposit2013 where orgid = '" & orgid & "' and finyear = " & finyear & " ", True)
            End If
        Else
            If Len(mnths) > 0 Then
                dt = getTable("select challanid from headentrytaxdeposit where orgid = '" & orgid & "' and finyear = " & finyear & " and sectioncode = '" & sectioncode & "' and challanmonth in " & mnths, True)
            Else
                dt = getTable("select challanid from headentrytaxdeposit where orgid = '" & orgid & "' and finyear = " & finyear & " and sectioncode = '" & sectioncode & "'", True)
            End If
            ' When the lookup returns nothing or an empty table, no update runs.
            If Not IsNothing(dt) Then
                If dt.Rows.Count > 0 Then
                    For i As Integer = 0 To dt.Rows.Count - 1
                        executequery("update deducteetransactions set sectioncode = '" & sectioncode & "' where challanid = '" & dt.Rows(i)(0).ToString & "'", True)
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The method runs in two stages. First, for deductee and employee forms with the find panel
    ''' open, it rebuilds findText from the panel. Second, it binds the grid according to
    ''' gCurrentFormCode. Organisation-level forms get the organisation list; 16A/27D get deductees
    ''' for the selected quarter and section; 16/16AA get employees for the previous year.
    ''' </summary>
    Public Sub FetchData()
        Dim getData As String = ""
        Dim changeFind As String = ""
        ' findText is reset on every call. A fetch made while the find panel is hidden therefore
        ' always loads unfiltered data.
        findText = ""
        If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Or gCurrentFormCode = "16/16AA" Then
            If pnlFind.Visible = True Then
                If validateFindDeductee() Then
                    ' getData is the quote character placed around the value: a quote for the text
                    ' fields and nothing for code and type. Example: Name + "begins with" + "Ra"
                    ' gives " and (FirstName like 'Ra%') ". The LIKE operators always add their
                    ' own quotes.
                    If cmbField1.Text = "Deductee's Name" Or cmbField1.Text = "PAN Number" Then
                        getData = "'"
                    ElseIf cmbField1.Text = "Deductee's Code" Or cmbField1.Text = "Deductee's Type" Then
                        getData = ""
                    End If

                    ' For "Deductee's Type" the value is the index chosen in the type combo, so
                    ' index 1 with "equals" gives "DeducteeType = 1".
                    If cmbField1.Text = "Deductee's Type" Then
                        changeFind = cmbfinddata1.SelectedIndex.ToString()
                    Else
                        ' Single quotes are doubled, so typing a'b keeps the value inside one SQL
                        ' string literal as a''b.
                        changeFind = Replace(txtfinddata1.Text, "'", "''")
                    End If
                    findText = " and (" & convertField(cmbField1.Text) & convertWhereClause(cmbwhere1.Text, getData, changeFind)
                    ' A second condition is added only when AND or OR is chosen. The combo's text
                    ' becomes the SQL connective.
                    If Trim(cmbAndOr.Text) <> "" Then
                        If cmbField2.Text = "Deductee's Name" Or cmbField2.Text = "PAN Number" Then
                            getData = "'"
                        ElseIf cmbField2.Text = "Deductee's Code" Or cmbField2.Text = "Deductee's Type" Then
                            getData = ""
                        End If
                        If cmbField2.Text = "Deductee's Type" Then
                            changeFind = cmbfinddata2.SelectedIndex.ToString()
                        Else
                            changeFind = Replace(txtfinddata2.Text, "'", "''")
                        End If
                        findText = findText & " " & Trim(cmbAndOr.Text) & " " & convertField(cmbField2.Text) & convertWhereClause(cmbwhere2.Text, getData, changeFind)
                    End If
                    ' The closing parenthesis groups both conditions, so an OR cannot widen the
                    ' filter beyond the outer query's own conditions.
                    findText = findText & ") "
                Else
                    ' When the criteria are invalid, the message is shown and findText stays
                    ' empty, so the grid below loads unfiltered.
                    ShowMessage("Invalid Find Criteria ", MessageBoxButtons.OK, CType(sProdName, String), MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                End If
            End If
        End If

        If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then

            ' Existing columns are cleared before rebinding when the grid has rows.
            If dgGridViewOrgEmp.Rows.Count > 0 Then
                dgGridViewOrgEmp.Columns.Clear()
            End If

            dgGridViewOrgEmp.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect

            If Len(My.Settings.gCurrentOrgID.ToString()) > 0 Then

                dgGridViewOrgEmp.DataSource = Nothing

                Dim mnths As String = ""

                ' The quarter combo index becomes a month IN list: index 3 gives "(7,8,9)". After
                ' 2009, index 0 and no selection (-1) are both treated as the first quarter and
                ' the combo is moved to index 1. For 2009 and earlier, index 0 gives an empty
                ' list, meaning no month filter, although the combo is still moved to index 1.
                If gCurrentFinyear > 2009 Then
                    If TlsCmbQuarter.SelectedIndex = 0 Then
                        mnths = "(1,2,3)"
                        TlsCmbQuarter.SelectedIndex = 1
                    ElseIf TlsCmbQuarter.SelectedIndex = 1 Then
                        mnths = "(1,2,3)"
                    ElseIf TlsCmbQuarter.SelectedIndex = 2 Then
                        mnths = "(4,5,6)"
                    ElseIf TlsCmbQuarter.SelectedIndex = 3 Then
                        mnths = "(7,8,9)"
                    ElseIf TlsCmbQuarter.SelectedIndex = 4 Then
                        mnths = "(10,11,12)"
                    ElseIf TlsCmbQuarter.SelectedIndex = -1 Then
                        mnths = "(1,2,3)"
                        TlsCmbQuarter.SelectedIndex = 1
                    End If
                Else
                    If TlsCmbQuarter.SelectedIndex = 0 Then
                        mnths = ""
                        TlsCmbQuarter.SelectedIndex = 1
                    ElseIf TlsCmbQuarter.SelectedIndex = 1 Then
                        mnths = "(1,2,3)"
                        TlsCmbQuarter.SelectedIndex = 1
                    ElseIf TlsCmbQuarter.SelectedIndex = 2 Then
                        mnths = "(4,5,6)"
                    ElseIf TlsCmbQuarter.SelectedIndex = 3 Then
                        mnths = "(7,8,9)"
                    ElseIf TlsCmbQuarter.SelectedIndex = 4 Then
                        mnths = "(10,11,12)"
                    ElseIf TlsCmbQuarter.SelectedIndex = -1 Then
                        mnths = "(1,2,3)"
                        TlsCmbQuarter.SelectedIndex = 1
                    End If
                End If

                ' From 2026 the section's display text is converted to its code before the query;
                ' earlier years pass the text as shown. Both pass the first four characters of the
                ' year as a number, for example "2025" gives 2025.
                If gCurrentFinyear >= 2026 Then
                    dgGridViewOrgEmp.DataSource = rp.getEmployeeList_dt(D_OrgCode, CInt(Strings.Left(gCurrentFinyear, 4)), sec.getValueFormCode(tlscmbAnnualOtherSection.Text), mnths, findText, SelectedCode)
                    SetSection(D_OrgCode, CInt(Strings.Left(gCurrentFinyear, 4)), mnths, sec.getValueFormCode(tlscmbAnnualOtherSection.Text))
                Else
                    dgGridViewOrgEmp.DataSource = rp.getEmployeeList_dt(D_OrgCode, CInt(Strings.Left(gCurrentFinyear, 4)), tlscmbAnnualOtherSection.Text, mnths, findText, SelectedCode)
                    SetSection(D_OrgCode, CInt(Strings.Left(gCurrentFinyear, 4)), mnths, sec.getValueFormCode(tlscmbAnnualOtherSection.Text))
                End If

                SetSection(D_OrgCode, CInt(Strings.Left(gCurrentFinyear, 4)), mnths, sec.getValueFormCode(tlscmbAnnualOtherSection.Text))

                ' Columns 1–4 share the grid width less 30 pixels equally, so a width of 1030
                ' gives 250 each. Column 0 holds the row id and is hidden. Column 5 is hidden when
                ' it exists, and the empty Catch covers result sets that have no sixth column.
                With dgGridViewOrgEmp
                    .Columns(1).Width = (dgGridViewOrgEmp.Width - 30) / 4
                    .Columns(2).Width = (dgGridViewOrgEmp.Width - 30) / 4
                    .Columns(3).Width = (dgGridViewOrgEmp.Width - 30) / 4
                    .Columns(4).Width = (dgGridViewOrgEmp.Width - 30) / 4
                    .Columns(0).IsVisible = False

                    Try
                        .Columns(5).IsVisible = False
                    Catch ex As Exception

                    End Try

                    Dim val As String = sec.getDisplayMemFromValue("94C")
                End With
            End If
        End If

        ' 16/16AA lists employees for the year before the current one, for example "2025" gives
        ' 2024. The only filter applied is findText; there is no month or section filter.
        If gCurrentFormCode = "16/16AA" Then
            If dgGridViewOrgEmp.Rows.Count > 0 Then
                dgGridViewOrgEmp.Columns.Clear()
            End If
            If Len(My.Settings.gCurrentOrgID.ToString()) > 0 Then
                D_OrgCode = My.Settings.gCurrentOrgID.ToString()
                dgGridViewOrgEmp.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
                If Len(My.Settings.gCurrentOrgID.ToString()) > 0 Then
                    dgGridViewOrgEmp.DataSource = Nothing
                    ' The employee query uses the same year offset as the acknowledgement read and
                    ' save for 16/16AA.
                    dgGridViewOrgEmp.DataSource = rp.getEmployeeList_dt_find(D_OrgCode, CInt(Strings.Left(gCurrentFinyear, 4)) - 1, findText)
                    With dgGridViewOrgEmp
                        .Columns(1).Width = (dgGridViewOrgEmp.Width - 30) / 4
                        .Columns(2).Width = (dgGridViewOrgEmp.Width - 30) / 4
                        .Columns(3).Width = (dgGridViewOrgEmp.Width - 30) / 4
                        .Columns(4).Width = (dgGridViewOrgEmp.Width - 30) / 4
                        .Columns(0).IsVisible = False
                    End With
                End If
            End If
        End If

        ' Return-level forms list only the current organisation. Its id column is hidden, and the
        ' other two columns split the width one third to two thirds: a width of 900 gives 300 and
        ' 600.
        If gCurrentFormCode = "26Q" Or gCurrentFormCode = "24Q" Or gCurrentFormCode = "24C" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ" Then
            With dgGridViewOrgEmp
                .Columns.Clear()
                .MultiSelect = False
                .AllowAddNewRow = False
                .SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
                .ReadOnly = True
                .DataSource = rp.getOrganisationNameWithID(My.Settings.gCurrentOrgID)
                .Columns(0).IsVisible = False
                .Columns(1).Width = 525
                .Columns(2).Width = 275
                .Columns(1).Width = .Width / 3
                .Columns(2).Width = .Width - CInt(.Width / 3)
            End With
        End If
    End Sub

    Private Sub tlsBtnAnnualClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnAnnualClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A double-click on the header row is ignored. For forms other than 16A, the first cell of the
    ''' selected row is stored as My.Settings.G_DeducteeID before the report dialog opens. The
    ''' dialog itself takes its id from the current row in ShowDataGridView.
    ''' </summary>
    Private Sub dgGridViewOrgEmp_CellDoubleClick(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles dgGridViewOrgEmp.CellDoubleClick
        If TypeOf e.Row Is Telerik.WinControls.UI.GridViewTableHeaderRowInfo Then
            Exit Sub
        End If
        Try
            If dgGridViewOrgEmp.Rows.Count > 0 Then
                menuitemvalue = "Single"
                If gCurrentFormCode = "16A" Then
                    'Call 16A Form for Single
                    ShowDataGridView()
                Else
                    My.Settings.G_DeducteeID = dgGridViewOrgEmp.SelectedRows(0).Cells(0).Value.ToString()
                    ShowDataGridView()
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rearranges the toolbar for the current form code. It shows or hides the find button, the
    ''' section combo, the acknowledgement button and the two print buttons. Then it refetches where
    ''' needed and reloads the acknowledgement numbers. This handler has no Handles clause.
    ''' </summary>
    Private Sub tlscmbAnnualFormNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            pnlFind.Visible = False

            dgGridViewOrgEmp.Height = Me.Height - RadCommandBar1.Height
            dgGridViewOrgEmp.Top = RadCommandBar1.Height

            ' The find button is offered only for forms whose FetchData branch builds findText
            ' from the find panel.
            If gCurrentFormCode = "16/16AA" Or gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
                ToolStripButton1.VisibleInStrip = True
            Else
                ToolStripButton1.VisibleInStrip = False
            End If

            ' Return-level forms reload the organisation list, hide the section combo and the
            ' acknowledgement controls, and use the single print button.
            If gCurrentFormCode = "24Q" Or gCurrentFormCode = "24C" Or gCurrentFormCode = "27EQ" Then
                FetchData()

                tlscmbAnnualOtherSection.VisibleInStrip = False
                tlsBtnAcknowledgment.VisibleInStrip = False   'EDI year 2010
                pnlAcknowledgement.Visible = False   'EDI year 2010
                tlsBtnAnnualPrint.VisibleInStrip = True
                tlsBtnAnnualPrint2.VisibleInStrip = False

            ElseIf gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then
                FetchData()

                tlsBtnAnnualPrint.VisibleInStrip = True
                tlsBtnAnnualPrint2.VisibleInStrip = False
                tlsBtnAcknowledgment.VisibleInStrip = False   'EDI year 2010
                pnlAcknowledgement.Visible = False   'EDI year 2010
                tlscmbAnnualOtherSection.VisibleInStrip = False
            End If

            ' 16/16AA is employee-based. It uses employee wording in the print menu, shows the
            ' acknowledgement button and uses tlsBtnAnnualPrint2 in place of tlsBtnAnnualPrint.
            If gCurrentFormCode = "16/16AA" Then
                Try
                    tlsBtnAcknowledgment.VisibleInStrip = True   'EDI year 2010

                    PrintForSelectedEmployeesToolStripMenuItem.Text = "Print for Selected Employees"
                    PrintForAllEmployeesToolStripMenuItem.Text = "Print All Employees"

                    txtFirstQ.Text = String.Empty
                    txtSecondQ.Text = String.Empty
                    txtThirdQ.Text = String.Empty
                    AckFormName = "24Q"

                    tlsBtnAcknowledgment.VisibleInStrip = True   'EDI year 2010

                    tlscmbAnnualOtherSection.VisibleInStrip = False
                    ToolStripLabel3.VisibleInStrip = False

                    tlsBtnAnnualPrint2.VisibleInStrip = True
                    tlsBtnAnnualPrint.VisibleInStrip = False

                    tlscmbAnnualOtherSection.VisibleInStrip = False
                    ToolStripLabel3.VisibleInStrip = False

                Catch ex As Exception
                    getErrorMsg()
                    Clslogger.LogInfo(ex)
                End Try

            ElseIf gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
                ' 16A and 27D are deductee-based. They show the section combo and recipient
                ' wording, and use tlsBtnAnnualPrint2.
                tlscmbAnnualOtherSection.VisibleInStrip = True

                If gCurrentFormCode = "16A" Then
                    sec.FillSection(tlscmbAnnualOtherSection, "26Q' or formno ='27Q", CShort(gCurrentFinyear))
                End If

                PrintForSelectedEmployeesToolStripMenuItem.Text = "Print for Selected Recipient"
                PrintForAllEmployeesToolStripMenuItem.Text = "Print All Recipient"
                'VisibleInstrip = True means Available in Toolstrip and Visibleinstrip = False means not available in Toolstrip
                ToolStripLabel3.VisibleInStrip = True
                tlsBtnAnnualPrint2.VisibleInStrip = True
                tlsBtnAnnualPrint.VisibleInStrip = False

                ' The first section is selected so the combo's Text is set before it is mapped to
                ' a return form below.
                If tlscmbAnnualOtherSection.Items.Count > 0 Then
                    tlscmbAnnualOtherSection.SelectedIndex = 0
                End If

                txtFirstQ.Text = String.Empty
                txtSecondQ.Text = String.Empty
                txtThirdQ.Text = String.Empty

                ' Sections in the first list map to "26Q" and those in the second to "27Q". 194F
                ' and 194G appear in both lists, and the first test matches first, so they give
                ' "26Q". A section in neither list leaves AckFormName unchanged.
                If tlscmbAnnualOtherSection.Text = "193" Or tlscmbAnnualOtherSection.Text = "194" Or tlscmbAnnualOtherSection.Text = "194A" Or tlscmbAnnualOtherSection.Text = "194B" Or tlscmbAnnualOtherSection.Text = "194BB" Or tlscmbAnnualOtherSection.Text = "194BP" Or tlscmbAnnualOtherSection.Text = "194BAP" Or tlscmbAnnualOtherSection.Text = "194C" Or tlscmbAnnualOtherSection.Text = "194D" Or tlscmbAnnualOtherSection.Text = "194EE" Or tlscmbAnnualOtherSection.Text = "194F" Or tlscmbAnnualOtherSection.Text = "194G" Or tlscmbAnnualOtherSection.Text = "194H" Or tlscmbAnnualOtherSection.Text = "194I" Or tlscmbAnnualOtherSection.Text = "194J" Or tlscmbAnnualOtherSection.Text = "194LA" Then
                    AckFormName = "26Q"
                ElseIf tlscmbAnnualOtherSection.Text = "194E" Or tlscmbAnnualOtherSection.Text = "195" Or tlscmbAnnualOtherSection.Text = "196B" Or tlscmbAnnualOtherSection.Text = "196C" Or tlscmbAnnualOtherSection.Text = "196D" Or tlscmbAnnualOtherSection.Text = "196D(1A)" Or tlscmbAnnualOtherSection.Text = "194F" Or tlscmbAnnualOtherSection.Text = "194G" Then
                    AckFormName = "27Q"
                End If

            End If

            ' For 27D the section list is reloaded from "27EQ", and the section handler is called
            ' directly so the grid and the acknowledgements refresh for the new list.
            Select Case gCurrentFormCode
                Case "12BA", "16/16AA", "24Q", "24C", "27EQ" : Exit Select
                Case "16A", "26Q", "27Q", "27D"
                    If gCurrentFormCode = "27D" Then
                        sec.FillSection(tlscmbAnnualOtherSection, "27EQ", CShort(gCurrentFinyear))
                        tlscmbAnnualOtherSection_SelectedIndexChanged(sender, e)
                    End If
            End Select

            'PrintAcknowledgement
            fillAchnoledgement()

            ScreenWidth = Screen.PrimaryScreen.Bounds.Width

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Acts on the grid's current row, not its selection list, and does nothing when that row's
    ''' first cell is DBNull. For return forms that cell is an organisation id and is saved as the
    ''' current organisation. For deductee and employee forms it becomes
    ''' frmAuthorisedReportInfo.empid. Every form except 24C then opens frmAuthorisedReportInfo
    ''' modally, after setting FormType to the current form code.
    ''' </summary>
    Public Sub ShowDataGridView()
        If dgGridViewOrgEmp.Rows.Count > 0 Then
            If Not IsDBNull(dgGridViewOrgEmp.CurrentRow.Cells(0).Value) Then
                If gCurrentFormCode = "24Q" Or gCurrentFormCode = "24C" Or gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then
                    My.Settings.gCurrentOrgID = dgGridViewOrgEmp.CurrentRow.Cells(0).Value.ToString
                ElseIf gCurrentFormCode = "12BA" Or gCurrentFormCode = "16/16AA" Or gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
                    Auth12BACheck = 1
                    frmAuthorisedReportInfo.empid = dgGridViewOrgEmp.CurrentRow.Cells(0).Value.ToString
                End If
                Try
                    If gCurrentFormCode = "24C" Then
                    Else
                        frmAuthorisedReportInfo.FormType = gCurrentFormCode
                        frmAuthorisedReportInfo.ShowDialog(Me)
                    End If
                Catch ex As Exception
                    getErrorMsg()
                    Clslogger.LogInfo(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty grid shows a message and stops. For 16A the user must first confirm that the
    ''' tax-deposit details are entered; answering No opens nothing.
    ''' </summary>
    Private Sub tlsBtnAnnualPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnAnnualPrint.Click
        If dgGridViewOrgEmp.Rows.Count <= 0 Then
            getMessageBox("No Item to Print")
            Exit Sub
        End If
        If dgGridViewOrgEmp.Rows.Count > 0 Then
            If gCurrentFormCode = "16A" Then
                If ShowMessage("Before generating Form No. 16A enter the details of tax deposit in bank by selecting 'Deposit'.If you have already entered the deposit details,please ignore this message.Do you want to continue?", MessageBoxButtons.YesNo, CType(sProdName, String), MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ShowDataGridView()
                End If
            Else
                ShowDataGridView()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs only after Load. It saves D_OrgCode as the current organisation and persists the
    ''' setting, then refetches the grid and acknowledgements. Column widths come from the screen
    ''' width: 1366 gives 435 and 931. This handler has no Handles clause.
    ''' </summary>
    Private Sub tlsBtnAnnualOrganisation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If FirstTimeLoad = False Then
                My.Settings.gCurrentOrgID = D_OrgCode
                My.Settings.Save()

                FetchData()

                'PrintAcknowledgement
                fillAchnoledgement()

                If dgGridViewOrgEmp.Rows.Count > 0 Then
                    ScreenWidth = Screen.PrimaryScreen.Bounds.Width

                    dgGridViewOrgEmp.Columns(1).Width = ScreenWidth / 2 - 248
                    dgGridViewOrgEmp.Columns(2).Width = ScreenWidth / 2 + 248
                    dgGridViewOrgEmp.Columns(0).IsVisible = False
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the four acknowledgement boxes first, so a failed or empty lookup never leaves
    ''' numbers from the previous selection. It then reads the stored row for organisation, return
    ''' name and year. If a row is found, it fills the boxes and hides the panel. If none is found,
    ''' it opens the panel for entry.
    ''' </summary>
    Private Sub fillAchnoledgement()
        Try
            'Clear Text on Every Menu Selection
            txtFirstQ.Text = "" : txtSecondQ.Text = "" : txtThirdQ.Text = "" : txtFourthQ.Text = ""
            If gCurrentFormCode <> "" Then
                If gCurrentFormCode = "16/16AA" Then
                    AckFormName = "24Q"
                ElseIf gCurrentFormCode = "16A" Then
                    If tlscmbAnnualOtherSection.Text = "193" Or tlscmbAnnualOtherSection.Text = "194" Or tlscmbAnnualOtherSection.Text = "194A" Or tlscmbAnnualOtherSection.Text = "194B" Or tlscmbAnnualOtherSection.Text = "194BB" Or tlscmbAnnualOtherSection.Text = "194BAP" Or tlscmbAnnualOtherSection.Text = "194BP" Or tlscmbAnnualOtherSection.Text = "194C" Or tlscmbAnnualOtherSection.Text = "194D" Or tlscmbAnnualOtherSection.Text = "194EE" Or tlscmbAnnualOtherSection.Text = "194F" Or tlscmbAnnualOtherSection.Text = "194G" Or tlscmbAnnualOtherSection.Text = "194H" Or tlscmbAnnualOtherSection.Text = "194I" Or tlscmbAnnualOtherSection.Text = "194J" Or tlscmbAnnualOtherSection.Text = "194LA" Then
                        AckFormName = "26Q"
                    ElseIf tlscmbAnnualOtherSection.Text = "194E" Or tlscmbAnnualOtherSection.Text = "195" Or tlscmbAnnualOtherSection.Text = "196B" Or tlscmbAnnualOtherSection.Text = "196C" Or tlscmbAnnualOtherSection.Text = "196D" Or tlscmbAnnualOtherSection.Text = "196D(1A)" Or tlscmbAnnualOtherSection.Text = "194F" Or tlscmbAnnualOtherSection.Text = "194G" Then
                        AckFormName = "27Q"
                    End If
                End If

                If gCurrentFormCode = "26Q" Then
                    AckFormName = "26Q"
                ElseIf gCurrentFormCode = "27Q" Then
                    AckFormName = "26Q"
                ElseIf gCurrentFormCode = "27D" Then
                    AckFormName = "27EQ"
                End If

                ' The return name used for both the lookup and the save is the one held in
                ' FrmRegular.gAckFormName.
                AckFormName = FrmRegular.gAckFormName
                Dim reader As OleDb.OleDbDataReader = Nothing
                ' Only these five form codes read acknowledgements. For any other code the reader
                ' stays Nothing and is never touched.
                If gCurrentFormCode = "16/16AA" Or gCurrentFormCode = "16A" Or gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Or gCurrentFormCode = "27D" Then

                    If Len(My.Settings.gCurrentOrgID.ToString()) > 0 Then
                        D_OrgCode = Trim(My.Settings.gCurrentOrgID.ToString())

                        If gCurrentFormCode = "16/16AA" Then
                            ' 16/16AA uses the previous year as the key, for example "2025" gives
                            ' "2024". This matches its grid query and the save in butOk_Click.
                            reader = rp.getAcknowledgmentNumber(D_OrgCode, AckFormName, (CInt(Strings.Left(gCurrentFinyear, 4)) - 1).ToString)
                        ElseIf gCurrentFormCode = "16A" Then
                            reader = rp.getAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                        ElseIf gCurrentFormCode = "26Q" Then
                            reader = rp.getAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                        ElseIf gCurrentFormCode = "27Q" Then
                            reader = rp.getAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                        ElseIf gCurrentFormCode = "27D" Then
                            reader = rp.getAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                        End If

                        If reader.HasRows Then
                            reader.Read()
                            txtFirstQ.Text = reader.Item("Acknowledgement1").ToString
                            txtSecondQ.Text = reader.Item("Acknowledgement2").ToString
                            txtThirdQ.Text = reader.Item("Acknowledgement3").ToString

                            ' In 2011 and 2012 a stored "not available" sentence is shown as an
                            ' empty fourth box. In other years the stored value is shown exactly
                            ' as saved.
                            If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then
                                If reader.Item("Acknowledgement4").ToString <> "Not available as the last quarterly statement is yet to be furnished" Then
                                    txtFourthQ.Text = reader.Item("Acknowledgement4").ToString
                                Else
                                    txtFourthQ.Text = ""
                                End If
                            Else
                                txtFourthQ.Text = reader.Item("Acknowledgement4").ToString
                            End If
                            pnlAcknowledgement.Visible = False
                        Else
                            ' The panel is pulled left so its right edge stays inside the form.
                            ' With a form width of 1000, a panel width of 300 and Left at 800,
                            ' Left becomes 700.
                            If pnlAcknowledgement.Left > Me.Width - pnlAcknowledgement.Width Then
                                pnlAcknowledgement.Left = Me.Width - pnlAcknowledgement.Width
                            End If
                            pnlAcknowledgement.Visible = True

                            ' In years other than 2011 and 2012, the fourth box is pre-filled with
                            ' the sentence that the last quarterly statement is not yet furnished.
                            If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then
                                'Do nothing
                            Else
                                txtFourthQ.Text = "Not available as the last quarterly statement is yet to be furnished"
                            End If
                        End If
                        reader.Close()
                    End If
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the stored numbers and then always shows the panel, including when a stored row was
    ''' found and fillAchnoledgement has just hidden it.
    ''' </summary>
    Private Sub tlsBtnAcknowledgment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnAcknowledgment.Click
        fillAchnoledgement()
        If pnlAcknowledgement.Left > Me.Width - pnlAcknowledgement.Width Then
            pnlAcknowledgement.Left = Me.Width - pnlAcknowledgement.Width
        End If
        pnlAcknowledgement.Visible = True

    End Sub

    ''' <summary>
    ''' Saves the four boxes as one acknowledgement row. The old row for the same organisation,
    ''' return name and year is deleted, then a new one is added with trimmed values; there is no
    ''' update path. The year key follows the same rule as fillAchnoledgement: previous year for
    ''' 16/16AA, current year otherwise.
    ''' </summary>
    Private Sub butOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butOk.Click
        Try
            If validateAcknowledgementNumber() = True Then
                ' Without a current organisation nothing is saved and the panel stays open.
                If Len(My.Settings.gCurrentOrgID.ToString()) <= 0 Then
                    getMessageBox("No Organization Selected to add Ackhnowledgment Number")
                    Exit Sub
                End If

                If gCurrentFormCode = "16/16AA" Then
                    AckFormName = "24Q"
                ElseIf gCurrentFormCode = "16A" Then
                    If tlscmbAnnualOtherSection.Text = "193" Or tlscmbAnnualOtherSection.Text = "194" Or tlscmbAnnualOtherSection.Text = "194A" Or tlscmbAnnualOtherSection.Text = "194B" Or tlscmbAnnualOtherSection.Text = "194BB" Or tlscmbAnnualOtherSection.Text = "194BAP" Or tlscmbAnnualOtherSection.Text = "194BP" Or tlscmbAnnualOtherSection.Text = "194C" Or tlscmbAnnualOtherSection.Text = "194D" Or tlscmbAnnualOtherSection.Text = "194EE" Or tlscmbAnnualOtherSection.Text = "194F" Or tlscmbAnnualOtherSection.Text = "194G" Or tlscmbAnnualOtherSection.Text = "194H" Or tlscmbAnnualOtherSection.Text = "194I" Or tlscmbAnnualOtherSection.Text = "194J" Or tlscmbAnnualOtherSection.Text = "194LA" Then
                        AckFormName = "26Q"
                    ElseIf tlscmbAnnualOtherSection.Text = "194E" Or tlscmbAnnualOtherSection.Text = "195" Or tlscmbAnnualOtherSection.Text = "196B" Or tlscmbAnnualOtherSection.Text = "196C" Or tlscmbAnnualOtherSection.Text = "196D" Or tlscmbAnnualOtherSection.Text = "196D(1A)" Or tlscmbAnnualOtherSection.Text = "194F" Or tlscmbAnnualOtherSection.Text = "194G" Then
                        AckFormName = "27Q"
                    End If
                End If
                If gCurrentFormCode = "27D" Then
                    AckFormName = "27EQ"
                ElseIf gCurrentFormCode = "27Q" Then
                    AckFormName = gCurrentFormCode
                End If

                AckFormName = FrmRegular.gAckFormName

                ' The organisation is read fresh from the setting so the save goes to the
                ' organisation currently chosen.
                D_OrgCode = My.Settings.gCurrentOrgID.ToString()

                If gCurrentFormCode = "16/16AA" Then
                    rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, (CInt(Strings.Left(gCurrentFinyear, 4)) - 1).ToString)
                    rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), (CInt(Strings.Left(gCurrentFinyear, 4)) - 1).ToString, Trim(txtFirstQ.Text), Trim(txtSecondQ.Text), Trim(txtThirdQ.Text), Trim(txtFourthQ.Text))
                ElseIf gCurrentFormCode = "16A" Then
                    rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                    rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), Strings.Left(gCurrentFinyear, 4), Trim(txtFirstQ.Text), Trim(txtSecondQ.Text), Trim(txtThirdQ.Text), Trim(txtFourthQ.Text))
                ElseIf gCurrentFormCode = "26Q" Then
                    rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                    rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), Strings.Left(gCurrentFinyear, 4), Trim(txtFirstQ.Text), Trim(txtSecondQ.Text), Trim(txtThirdQ.Text), Trim(txtFourthQ.Text))
                ElseIf gCurrentFormCode = "27Q" Then
                    rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                    rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), Strings.Left(gCurrentFinyear, 4), Trim(txtFirstQ.Text), Trim(txtSecondQ.Text), Trim(txtThirdQ.Text), Trim(txtFourthQ.Text))
                ElseIf gCurrentFormCode = "27D" Then
                    rp.DeleteAcknowledgmentNumber(D_OrgCode, AckFormName, Strings.Left(gCurrentFinyear, 4))
                    rp.AddAcknowledgmentNumber(D_OrgCode, Trim(AckFormName), Strings.Left(gCurrentFinyear, 4), Trim(txtFirstQ.Text), Trim(txtSecondQ.Text), Trim(txtThirdQ.Text), Trim(txtFourthQ.Text))
                End If

                ' The fourth-quarter placeholder is written into the box only after the save. The
                ' stored value for that quarter stays empty while the box shows the sentence.
                If txtFourthQ.Text = String.Empty Then
                    If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then
                    Else
                        txtFourthQ.Text = "Not available as the last quarterly statement is yet to be furnished"
                    End If
                End If

                If pnlAcknowledgement.Left > Me.Width - pnlAcknowledgement.Width Then
                    pnlAcknowledgement.Left = Me.Width - pnlAcknowledgement.Width
                End If
                pnlAcknowledgement.Visible = False
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Hides the panel without saving; the boxes keep whatever was typed.
    ''' </summary>
    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        pnlAcknowledgement.Visible = False
    End Sub

    ''' <summary>
    ''' For 16A, with an organisation set, it refreshes D_OrgCode and the grid. For 16/16AA it
    ''' refreshes the grid. For every form it reloads the acknowledgements. This handler has no
    ''' Handles clause.
    ''' </summary>
    Private Sub tlscmbAnnualAssessmentYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If gCurrentFormCode = "16A" Then
                tlsBtnAcknowledgment.VisibleInStrip = True   'EDI year 2010

                If Len(My.Settings.gCurrentOrgID.ToString()) > 0 Then
                    D_OrgCode = My.Settings.gCurrentOrgID.ToString()
                    FetchData()
                End If
            End If

            If gCurrentFormCode = "16/16AA" Then
                FetchData()
            End If

            'PrintAcknowledgement
            fillAchnoledgement()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 16A and 27D print from the grid's current row through ShowDataGridView. Other forms open
    ''' frmSelectEmployee with the organisation, form code, year and current findText, and
    ''' Rep1612All set to 0. Only 16/16AA refreshes D_OrgCode from the setting first; the other
    ''' forms pass its last value.
    ''' </summary>
    Private Sub PrintForSelectedEmployeesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintForSelectedEmployeesToolStripMenuItem.Click

        If dgGridViewOrgEmp.Rows.Count <= 0 Then
            getMessageBox("No Item to Print")
            Exit Sub
        End If

        menuitemvalue = "Selected"

        If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
            If dgGridViewOrgEmp.Rows.Count > 0 Then
                menuitemvalue = "Single"
                D_OrgCode = My.Settings.gCurrentOrgID.ToString()
                ShowDataGridView()
            End If

        Else
            If gCurrentFormCode = "16/16AA" Then
                D_OrgCode = My.Settings.gCurrentOrgID.ToString()
            End If
            frmSelectEmployee.D_OrgCode = D_OrgCode
            frmSelectEmployee.formtype = gCurrentFormCode
            frmSelectEmployee.AssessYear = gCurrentFinyear
            frmSelectEmployee.findText = findText
            frmSelectEmployee.Rep1612All = 0
            frmSelectEmployee.ShowDialog(Me)
            frmSelectEmployee.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Prints every row. The current section text is kept in ReportsectionCode. 16A and 27D open
    ''' frmAuthorisedReportInfo with findText; other forms open frmSelectEmployee with Rep1612All
    ''' set to 2.
    ''' </summary>
    Private Sub PrintForAllEmployeesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintForAllEmployeesToolStripMenuItem.Click
        If dgGridViewOrgEmp.Rows.Count <= 0 Then
            getMessageBox("No Item to Print")
            Exit Sub
        End If

        menuitemvalue = "All"
        ReportsectionCode = tlscmbAnnualOtherSection.Text
        If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
            menuitemvalue = "All"
            D_OrgCode = My.Settings.gCurrentOrgID.ToString()
            frmAuthorisedReportInfo.findText = findText
            frmAuthorisedReportInfo.ShowDialog(Me)
        Else
            frmSelectEmployee.D_OrgCode = D_OrgCode
            frmSelectEmployee.formtype = gCurrentFormCode
            frmSelectEmployee.AssessYear = gCurrentFinyear
            frmSelectEmployee.findText = findText
            frmSelectEmployee.Rep1612All = 2
            frmSelectEmployee.ShowDialog(Me)
            frmSelectEmployee.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' For 16A and 27D, changing the section rebuilds the deductee grid and reloads the
    ''' acknowledgement numbers for the new section. Other forms ignore the change.
    ''' </summary>
    Private Sub tlscmbAnnualOtherSection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlscmbAnnualOtherSection.SelectedIndexChanged
        If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
            Dim dt As New DataTable

            If dt.Rows.Count > 0 Then
                pnlAcknowledgement.Visible = False
            Else
                If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then
                    'Do nothing
                Else
                    txtFourthQ.Text = "Not available as the last quarterly statement is yet to be furnished"
                End If
            End If
            ' The acknowledgement button is shown, and when an organisation is set, D_OrgCode is
            ' refreshed before the grid and numbers are reloaded.
            tlsBtnAcknowledgment.VisibleInStrip = True   'EDI year 2010

            If Len(My.Settings.gCurrentOrgID.ToString()) > 0 Then
                D_OrgCode = My.Settings.gCurrentOrgID.ToString()
                FetchData()
                'PrintAcknowledgement
                fillAchnoledgement()

                ScreenWidth = Screen.PrimaryScreen.Bounds.Width
            End If
        End If
    End Sub

    ''' <summary>
    ''' A zero result from integeronly means the key is rejected. Setting KeyChar to ChrW(0) stops
    ''' the character from reaching the box.
    ''' </summary>
    Private Sub txtFirstQ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim assessYearSTR As Integer = integeronly(Asc(e.KeyChar))
            If assessYearSTR = 0 Then
                e.KeyChar = ChrW(0)
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the first-quarter box.
    ''' </summary>
    Private Sub txtSecondQ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim assessYearSTR As Integer = integeronly(Asc(e.KeyChar))
            If assessYearSTR = 0 Then
                e.KeyChar = ChrW(0)
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the first-quarter box.
    ''' </summary>
    Private Sub txtThirdQ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim assessYearSTR As Integer = integeronly(Asc(e.KeyChar))
            If assessYearSTR = 0 Then
                e.KeyChar = ChrW(0)
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the first-quarter box.
    ''' </summary>
    Private Sub txtFourthQ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Try
            Dim assessYearSTR As Integer = integeronly(Asc(e.KeyChar))
            If assessYearSTR = 0 Then
                e.KeyChar = ChrW(0)
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For years after 2009 it returns True without checking anything. For earlier years each box
    ''' must be empty or numeric; on failure it shows a message, focuses the box and returns False.
    ''' For example, "12a" is rejected and "" passes. The fourth box also accepts the "not
    ''' available" sentence. An exception counts as invalid.
    ''' </summary>
    Private Function validateAcknowledgementNumber() As Boolean
        Try
            If gCurrentFinyear > 2009 Then
                validateAcknowledgementNumber = True
                Exit Function
            End If
            If Not IsNumeric(txtFirstQ.Text.Trim) And txtFirstQ.Text.Trim <> "" Then
                getMessageBox("Invalid First Quarter Acknowledgement Number ")
                txtFirstQ.Focus()
                Return False
            End If
            If Not IsNumeric(txtSecondQ.Text.Trim) And txtSecondQ.Text.Trim <> "" Then
                getMessageBox("Invalid Second Quarter Acknowledgement Number ")
                txtSecondQ.Focus()
                Return False
            End If

            If Not IsNumeric(txtThirdQ.Text.Trim) And txtThirdQ.Text.Trim <> "" Then
                getMessageBox("Invalid Third Quarter Acknowledgement Number ")
                txtThirdQ.Focus()
                Return False
            End If

            If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then
                If Not IsNumeric(txtFourthQ.Text.Trim) And txtFourthQ.Text.Trim <> "" Then
                    getMessageBox("Invalid Fourth Quarter Acknowledgement Number ")
                    txtFourthQ.Focus()
                    Return False
                End If
                Return True
            End If

            If Not IsNumeric(txtFourthQ.Text.Trim) And txtFourthQ.Text.Trim <> "" And txtFourthQ.Text.Trim <> "Not available as the last quarterly statement is yet to be furnished" Then
                getMessageBox("Invalid Fourth Quarter Acknowledgement Number ")
                txtFourthQ.Focus()
                Return False
            End If

            Return True

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Cancels the context menu on row header cells only.
    ''' </summary>
    Private Sub dgGridViewOrgEmp_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles dgGridViewOrgEmp.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Same Esc handling as the form, for key presses the grid receives.
    ''' </summary>
    Private Sub dgGridViewOrgEmp_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles dgGridViewOrgEmp.KeyPress
        If Asc(e.KeyChar) = 27 Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' For deductee and employee forms it rebuilds the operator list and input controls for the
    ''' first condition. Choosing "--Select Field--" clears and disables AND/OR and the second
    ''' field, so a second condition cannot exist without a first.
    ''' </summary>
    Private Sub cmbField1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbField1.SelectedIndexChanged
        If gCurrentFormCode = "16/16AA" Or gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
            changeIndexDeductee(cmbField1, cmbwhere1, txtfinddata1, cmbfinddata1)
        End If

        If cmbField1.Text = "--Select Field--" Then
            cmbAndOr.Text = ""
            cmbAndOr.Enabled = False
            cmbField2.Enabled = False
        Else
            cmbAndOr.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Prepares one find row, made of a field combo (cmb), an operator combo (cmb1) and two value
    ''' inputs. The type combo (combo3) is laid exactly over the text box, and only one of them is
    ''' visible. Max length is 5 for code, 10 for PAN and 75 otherwise. The operator strings must
    ''' match the Case labels in convertWhereClause word for word.
    ''' </summary>
    Private Sub changeIndexDeductee(ByRef cmb As Telerik.WinControls.UI.RadDropDownList, ByRef cmb1 As Telerik.WinControls.UI.RadDropDownList, ByRef txtdata As Telerik.WinControls.UI.RadTextBox, ByRef combo3 As Telerik.WinControls.UI.RadDropDownList)
        Dim whereitem() As String = {"equals", "not equals to", "less then", "greator then", "less then or equal to", "greator then or equal to", "contains", "begins with", "ends with"}
        combo3.Left = txtdata.Left
        combo3.Top = txtdata.Top
        combo3.Height = txtdata.Height
        combo3.Width = txtdata.Width

        combo3.Visible = False

        If cmb.Text = "Deductee's Code" Then
            txtdata.MaxLength = 5
        ElseIf cmb.Text = "PAN Number" Then
            txtdata.MaxLength = 10

        Else
            txtdata.MaxLength = 75
        End If

        cmb1.Items.Clear()

        ' Code gets indexes 0–5 (equals up to "greator then or equal to"). Name and PAN get 0, 1
        ' and the three LIKE operators 6–8. Type gets only equals and not equals.
        For i As Integer = 0 To whereitem.Length - 1
            If (i >= 2 And i <= 5) And Trim(cmb.Text) <> "Deductee's Code" Then
                Continue For
            ElseIf i >= 6 And Trim(cmb.Text) = "Deductee's Code" Then
                Continue For
            ElseIf i >= 2 And Trim(cmb.Text) = "Deductee's Type" Then
                Continue For
            End If
            cmb1.Items.Add(whereitem(i))
        Next
        ' The first operator is preselected, so cmb1.Text is never empty after a field is chosen.
        If cmb1.Items.Count > 0 Then
            cmb1.SelectedIndex = 0
        End If

        If Trim(cmb.Text) = "Deductee's Type" Then
            combo3.Visible = True
            txtdata.Visible = False
        Else
            combo3.Visible = False
            txtdata.Visible = True
        End If

        ' With no field chosen, the operator and value controls are disabled, which
        ' validateFindDeductee reports as invalid.
        If cmb.Text = "--Select Field--" Then
            cmb1.Enabled = False
            txtdata.Enabled = False
            combo3.Enabled = False
        Else
            cmb1.Enabled = True
            txtdata.Enabled = True
            combo3.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Maps a find-panel field label to its column name. An unknown label gives "", and any
    ''' exception also gives "".
    ''' </summary>
    Private Function convertField(fld As String) As String
        Try
            Select Case fld
                Case "Deductee's Name"
                    Return "FirstName"
                Case "PAN Number"
                    Return "PAN"
                Case "Deductee's Code"
                    Return "DeducteeCode"
                Case "Deductee's Type"
                    Return "DeducteeType"
                Case Else
                    Return ""
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' q is the quote character FetchData passes. equals and not equals wrap the value in q. The
    ''' four comparisons never quote, and FetchData offers them only for the numeric code field. The
    ''' LIKE forms always add their own quotes and % signs: ("contains", "'", "ab") gives " like
    ''' '%ab%'". An unknown operator gives "".
    ''' </summary>
    Private Function convertWhereClause(whr As String, q As String, Optional data As String = "") As String
        Try
            Select Case whr
                Case "equals" : Return " = " & q & Trim(data) & q
                Case "not equals to" : Return " <> " & q & Trim(data) & q
                Case "less then" : Return " < " & Trim(data)
                Case "greator then" : Return " > " & Trim(data)
                Case "less then or equal to" : Return " <= " & Trim(data)
                Case "greator then or equal to" : Return " >= " & Trim(data)
                Case "contains" : Return " like '%" & Trim(data) & "%'"
                Case "begins with" : Return " like '" & Trim(data) & "%'"
                Case "ends with" : Return " like '%" & Trim(data) & "'"
                Case Else
                    Return ""
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Choosing a second field before AND/OR resets it to index 0 and asks for AND/OR first. andFlg
    ''' is False during that reset, so the nested change event returns at once and the message
    ''' appears only once.
    ''' </summary>
    Private Sub cmbField2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbField2.SelectedIndexChanged
        If Not andFlg Then
            Exit Sub
        End If
        andFlg = False
        If cmbAndOr.Text = "" Then
            cmbField2.SelectedIndex = 0
            ShowMessage("First Select the 'AND' or 'OR' clause from the ComboBox", MessageBoxButtons.OK, CType(sProdName, String), MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            cmbAndOr.Focus()
        Else
            ' With AND/OR chosen, deductee and employee forms rebuild the operator and value
            ' controls for the second condition.
            If gCurrentFormCode = "16/16AA" Or gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
                changeIndexDeductee(cmbField2, cmbwhere2, txtfinddata2, cmbfinddata2)
            End If
        End If
        andFlg = True
    End Sub

    ''' <summary>
    ''' Opening the panel shrinks the grid and moves it below the panel. Closing it restores the
    ''' grid and refetches. Because FetchData only reads the panel while it is visible, closing it
    ''' also removes any filter.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If pnlFind.Visible = False Then
            pnlFind.Visible = True
            dgGridViewOrgEmp.Height = Me.Height - RadCommandBar1.Height - pnlFind.Height
            dgGridViewOrgEmp.Top = pnlFind.Height + RadCommandBar1.Height
        ElseIf pnlFind.Visible = True Then
            pnlFind.Visible = False
            dgGridViewOrgEmp.Height = Me.Height - RadCommandBar1.Height
            dgGridViewOrgEmp.Top = RadCommandBar1.Height
            FetchData()
        End If
    End Sub

    ''' <summary>
    ''' Fetches with the panel visible, so the current criteria are validated and applied.
    ''' </summary>
    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        FetchData()
    End Sub

    ''' <summary>
    ''' Returns True only when the first condition has a field, an operator and a value; for the
    ''' code field the value must also be numeric. If AND/OR is chosen, the second condition must
    ''' pass the same checks. An exception is shown and counts as invalid.
    ''' </summary>
    Private Function validateFindDeductee() As Boolean
        Try
            If cmbField1.Text <> "--Select Field--" And cmbwhere1.Text <> "" Then
                If cmbField1.Text = "Deductee's Type" And cmbfinddata1.Text = "" Then
                    Return False ' Please select Deductee's type
                End If
                If cmbField1.Text <> "Deductee's Type" And txtfinddata1.Text = "" Then
                    Return False ' Please Enter the text
                End If
                If cmbField1.Text = "Deductee's Code" And Not IsNumeric(Trim(txtfinddata1.Text)) Then
                    Return False ' Deductee's Code Only Number
                End If
            Else
                Return False ' Please Select Find By
            End If
            ' With no AND/OR chosen, the second row is not checked at all.
            If cmbAndOr.Text = "" Then
            Else
                If cmbField2.Text <> "--Select Field--" And cmbwhere2.Text <> "" Then
                    If cmbField2.Text = "Deductee's Type" And cmbfinddata2.Text = "" Then
                        Return False ' Please Select Deductee's Type
                    End If
                    If cmbField2.Text <> "Deductee's Type" And txtfinddata2.Text = "" Then
                        Return False ' Please Write Something
                    End If
                    If cmbField2.Text = "Deductee's Code" And Not IsNumeric(Trim(txtfinddata2.Text)) Then
                        Return False ' Please Enter Deductee Code in which field is Number
                    End If
                Else
                    Return False ' Please Select Find By
                End If
            End If
        Catch ex As Exception
            getErrorMsg()
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' An empty AND/OR disables every second-row control. Otherwise it enables the second field and
    ''' runs that field's handler, so the second row is prepared or reset at once.
    ''' </summary>
    Private Sub cmbAndOr_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAndOr.SelectedIndexChanged
        If Trim(cmbAndOr.Text) = "" Then
            cmbField2.Enabled = False
            cmbwhere2.Enabled = False
            txtfinddata2.Enabled = False
            cmbfinddata2.Enabled = False
        Else
            cmbField2.Enabled = True
            cmbField2_SelectedIndexChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Ignored while Load sets the combo. Refetches only for 16A and 27D, and only when an
    ''' organisation is set. After Load, it also stores the chosen quarter globally and updates the
    ''' main window label; for example, index 3 shows "Quarter 3".
    ''' </summary>
    Private Sub TlsCmbQuarter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TlsCmbQuarter.SelectedIndexChanged

        If LoadType = True Then
            Exit Sub
        End If

        'Not allowing All quarter selection when financial year is >2009
        If gCurrentFinyear > 2009 And TlsCmbQuarter.SelectedIndex = 0 Then
            ' For years after 2009 the blank first entry (index 0) is not taken as a quarter.
            Exit Sub
        End If

        ' From here the steps match the section handler: refresh D_OrgCode, the grid and the
        ' acknowledgement numbers.
        If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
            Dim dt As New DataTable

            If dt.Rows.Count > 0 Then
                pnlAcknowledgement.Visible = False
            Else
                If gCurrentFinyear.ToString = "2011".ToString Or gCurrentFinyear.ToString = "2012".ToString Then
                    'Do nothing
                Else
                    txtFourthQ.Text = "Not available as the last quarterly statement is yet to be furnished"
                End If
            End If
            tlsBtnAcknowledgment.VisibleInStrip = True   'EDI year 2010

            If Len(My.Settings.gCurrentOrgID.ToString()) > 0 Then
                D_OrgCode = My.Settings.gCurrentOrgID.ToString()
                FetchData()
                'PrintAcknowledgement
                fillAchnoledgement()

                ScreenWidth = Screen.PrimaryScreen.Bounds.Width

                If FirstTimeLoad = False Then
                    If gCurrentFinyear > 2009 Then
                        SetAllQuarter = False
                        gCurrentQuarter = TlsCmbQuarter.SelectedIndex
                        FrmRegular.lblQuarter.Text = "Quarter " & gCurrentQuarter
                    Else
                        ' For 2009 and earlier, index 0 means every quarter. SetAllQuarter becomes
                        ' True, the global quarter becomes 1 and the label reads "Quarter All".
                        If TlsCmbQuarter.SelectedIndex = 0 Then
                            SetAllQuarter = True
                            gCurrentQuarter = TlsCmbQuarter.SelectedIndex + 1
                            FrmRegular.lblQuarter.Text = "Quarter All"
                        Else
                            SetAllQuarter = False
                            gCurrentQuarter = TlsCmbQuarter.SelectedIndex
                            FrmRegular.lblQuarter.Text = "Quarter " & gCurrentQuarter
                        End If
                    End If

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens FrmNsdlPdfFiles as a modal dialog owned by this form.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Dim FrmsendtoNSDL As New FrmNsdlPdfFiles
        FrmsendtoNSDL.ShowDialog(Me)
    End Sub

    'Secure Global Explorer Window
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        'Check Java installation before going on
        If Not FindJava() Then
            Exit Sub
        End If

        ' The variable named HKEY_Local_Machine starts at the current user's registry root. Only
        ' per-user settings are opened and changed here.
        Dim Proc As New Process
        Dim strSecureExplorerpath As String = String.Empty
        Dim HKEY_Local_Machine As RegistryKey = Registry.CurrentUser
        Try
            ' Opens the current user's Explorer entry for .jar files for writing. It removes the
            ' UserChoice subkey, ignoring errors, and sets the default and Progid values to
            ' "jarfile". If the entry has no default value, ToString throws; the outer Catch then
            ' skips both SetValue calls, and the launch below still goes ahead.
            HKEY_Local_Machine = HKEY_Local_Machine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\.jar", True)
            If (HKEY_Local_Machine IsNot Nothing) Then
                Try
                    HKEY_Local_Machine.DeleteSubKey("UserChoice")
                Catch
                End Try

                strSecureExplorerpath = HKEY_Local_Machine.GetValue(String.Empty).ToString()
                HKEY_Local_Machine.SetValue("", "jarfile", RegistryValueKind.String)
                HKEY_Local_Machine.SetValue("Progid", "jarfile", RegistryValueKind.String)

            End If
        Catch
        End Try
        Dim psi As New ProcessStartInfo()
        Dim proc11 As New Process()
        ' From 2026 the utility runs from the TRACESPDFUtility-Releasev22 folder next to the
        ' executable. The bundled zip is extracted again and again while that folder is missing.
        ' Then TracesForm16PdfConverterUtility is pointed at the program inside that folder.
        If gCurrentFinyear >= 2026 Then
            While Not Directory.Exists(Path.Combine(My.Application.Info.DirectoryPath, "TRACESPDFUtility-Releasev22"))
                ExtractZipFile(Path.Combine(My.Application.Info.DirectoryPath, "TRACESPDFUtility-Releasev22.zip"), False)
            End While
            TracesForm16PdfConverterUtility = "\TRACESPDFUtility-Releasev22\pdf_generation_utility.exe"
            ' From 2026 the utility choice depends on gCurrentFormCode being 27D. Earlier years
            ' depend on SelectedCode being 27D.
            proc11.StartInfo.FileName = My.Application.Info.DirectoryPath & IIf(gCurrentFormCode = "27D", Traces27DPdfConverterUtility, TracesForm16PdfConverterUtility)
            ' In this branch the working directory is the extracted folder; in the branch for
            ' earlier years it is the application folder.
            proc11.StartInfo.WorkingDirectory = Path.Combine(My.Application.Info.DirectoryPath, "TRACESPDFUtility-Releasev22")
            ' The utility receives two quoted drive-root arguments.
            proc11.StartInfo.Arguments = """C:\"" ""D:\"""
            proc11.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proc11.Start()
        Else
            proc11.StartInfo.FileName = My.Application.Info.DirectoryPath & IIf(SelectedCode = "27D", Traces27DPdfConverterUtility, TracesForm16PdfConverterUtility)
            proc11.StartInfo.WorkingDirectory = My.Application.Info.DirectoryPath
            proc11.StartInfo.Arguments = """C:\"" ""D:\"""
            proc11.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proc11.Start()
        End If
    End Sub

    Private Sub tlscmbAnnualOtherSection_Click(sender As Object, e As EventArgs) Handles tlscmbAnnualOtherSection.Click

    End Sub

    ''' <summary>
    ''' Unregistered users may choose only indexes 0 and 1. A higher index is cancelled and frmDemo
    ''' opens instead. Because index 0 is ignored after 2009, such users can load only the first
    ''' quarter in those years.
    ''' </summary>
    Private Sub TlsCmbQuarter_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles TlsCmbQuarter.SelectedIndexChanging
        'Check if User is Not Registered then Do not allow change
        If Not bRegisteredUser Then
            If e.Position > 1 Then
                e.Cancel = True
                Dim demoForm As New frmDemo
                demoForm.ShowDialog(Me)
            End If
        End If
    End Sub

End Class

' Lists the tax challans of an organisation in a grid and prints the one picked, either as an
' ITNS-281 challan or as a Form 17 report. Filters come from toolbar combos for organisation,
' challan type, section, year and month. Changing any of them clears the grid and calls FetchData
' with a mode number that sets which query is run. Load fills the combos in order and raises the
' loadform flag partway through, so the events fired while filling do not query before the
' controls are ready. The selected organisation id lives in D_OrgCode and is saved to My.Settings
' after the first load.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls.UI

Public Class frmTaxChallanInfo
    ''' <summary>
    ''' Trimmed value (the Id column) of the organisation combo. FetchData, the organisation handler
    ''' and the section handler each refresh it from the combo before use.
    ''' </summary>
    Dim D_OrgCode As String
    Dim qs As String
    ''' <summary>
    ''' orgname, fin and sectioncode are set by a caller before the form loads. Load applies them
    ''' only when all three are non-empty.
    ''' </summary>
    Public orgname As String
    Public fin As String
    Public sectioncode As String
    ''' <summary>
    ''' Display text of the organisation combo, refreshed on every organisation selection change.
    ''' </summary>
    Public GlobalOrgValue As String
    Dim rp As New clsReport
    Dim sec As New Section
    ''' <summary>
    ''' Stays True until Load finishes. Organisation changes raised while the combo is first bound
    ''' are therefore not written to My.Settings.
    ''' </summary>
    Dim FirstTimeLoad As Boolean = True
    ''' <summary>
    ''' Gates FetchData and keeps the form hidden in Activated until Load has got far enough to show
    ''' it.
    ''' </summary>
    Dim loadform As Boolean = False

    Private Sub frmTaxChallanInfo_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Activated can fire before Load has finished building the toolbar, so the form is hidden
        ' until Load sets Visible to True itself.
        If loadform = False Then
            Me.Visible = False
        End If
    End Sub

    Private Sub frmTaxChallanInfo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
        Me.Close()

    End Sub

    Private Sub frmTaxChallanInfo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Asc gives the character code, compared with Keys.Escape (27), so only the Esc key closes
        ' the form.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()


        End If
    End Sub

    Private Sub frmTaxChallanInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call ChangeBackGroundImage(Me)

        Try
            ' The width is fixed before the grid is sized from Me.Width further down and in the
            ' Finally block.
            Me.Width = 800
            Me.Cursor = Cursors.WaitCursor
            loadform = False

            Dim i As Integer = 0

            ''organisationname
            tlscmbChallanOrganisation.DataSource = rp.getOrganisationNameWithID(My.Settings.gCurrentOrgID)

            ' Name is shown to the user, and Id is what SelectedValue returns and what is used as
            ' the organisation code.
            tlscmbChallanOrganisation.DisplayMember = "Name"
            tlscmbChallanOrganisation.ValueMember = "Id"
            If tlscmbChallanOrganisation.Items.Count > 0 Then
                ' With no saved id the first organisation is chosen. Otherwise the saved id is
                ' selected, and if it is not in the list SelectedIndex stays negative, so the
                ' first one is chosen instead.
                If My.Settings.gCurrentOrgID = "" Then
                    tlscmbChallanOrganisation.SelectedIndex = 0
                Else
                    tlscmbChallanOrganisation.SelectedValue = My.Settings.gCurrentOrgID
                    If tlscmbChallanOrganisation.SelectedIndex < 0 Then
                        tlscmbChallanOrganisation.SelectedIndex = 0
                    End If
                End If
                D_OrgCode = Trim(tlscmbChallanOrganisation.SelectedValue.ToString)
            End If
            ''section
            sec.FillSection(tlscmbsection, gCurrentFormCode, gCurrentFinyear, 0)
            ''month
            tlscmbmonth.Items.Clear()
            ' Months are added January to December, so SelectedIndex 0 is January; the Form 17
            ' print relies on SelectedIndex + 1 being the calendar month.
            For i = 1 To 12
                tlscmbmonth.Items.Add(MonthName(i))
            Next

            tlscmbmonth.Text = "January"

            ' From here on FetchData runs, so setting the year and section combos below can
            ' already load the grid.
            loadform = True


            ''FINANCIAL YEAR
            If tlscmbsection.Text = "192" Then
                ToolStripLabel1.Text = "AssessmentYear"
                With TSAssyr

                    Dim dbcurrentfinyear As String
                    ' + binds tighter than &, so for gCurrentFinyear 2015 this yields "2016-2017".
                    dbcurrentfinyear = gCurrentFinyear + 1 & "-" & gCurrentFinyear + 2
                    .Items.Clear()
                    .Items.Add("2016-2017")
                    .Items.Add("2015-2016")
                    .Items.Add("2014-2015")
                    .Items.Add("2013-2014")
                    .Items.Add("2012-2013")
                    .Items.Add("2011-2012")
                    .Items.Add("2010-2011")
                    .Items.Add("2009-2010")
                    .Items.Add("2008-2009")

                    ' Selects the newest listed assessment year; the final year is set again near
                    ' the end of Load.
                    .Text = .Items(0).Text


                End With

            Else
                ToolStripLabel1.Text = "FinancialYear"
                With TSAssyr
                    Dim dbfinyear As String
                    ' For gCurrentFinyear 2015 this gives "2015-2016".
                    dbfinyear = gCurrentFinyear & "-" & gCurrentFinyear + 1
                    .Items.Clear()

                    .Items.Add("2015-2016")
                    .Items.Add("2014-2015")
                    .Items.Add("2013-2014")
                    .Items.Add("2012-2013")
                    .Items.Add("2011-2012")
                    .Items.Add("2010-2011")
                    .Items.Add("2009-2010")
                    .Items.Add("2008-2009")
                    .Items.Add("2007-2008")
                    .Text = dbfinyear

                End With
            End If


            ''challan
            tlscmbsection.Text = sec.getDisplayMemFromValue(Trim(sectioncode))
            tlscmbChallanChallan.Items.Clear()
            tlscmbChallanChallan.Items.Add("ITNS-281")
            tlscmbChallanChallan.Text = "ITNS-281"

            ''display
            DataGridViewChallan.Width = Me.Width
            With DataGridViewChallan
                .Left = 1
                .Top = 28
            End With

            ' With no section passed in, the form starts on section 192.
            If sectioncode = "" Then
                tlscmbsection.Text = "192"
            End If
            Me.Visible = True

            ' From 2013 the section combo is hidden, matching FetchData, which then passes
            ' gCurrentFormCode to the query.
            If gCurrentFinyear >= 2013 Then
                ToolStripLabel2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                tlscmbsection.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            Else
                ToolStripLabel2.Visibility = Telerik.WinControls.ElementVisibility.Visible
                tlscmbsection.Visibility = Telerik.WinControls.ElementVisibility.Visible
            End If
            ' This runs only when a caller has set all three public fields. The form then opens on
            ' that organisation and section; the year is replaced below by the current one.
            If orgname <> "" And fin <> "" And sectioncode <> "" Then

                Dim rsorg As OleDb.OleDbDataReader
                rsorg = rp.getOrganisationName(orgname)
                If rsorg IsNot Nothing Then
                    If rsorg.Read() Then
                        tlscmbChallanOrganisation.Text = rsorg("Organization Name")
                    End If
                    rsorg.Close()
                End If

                tlscmbsection.Text = sectioncode.Trim
                tlscmbsection.Text = sectioncode
                TSAssyr.Text = fin

            End If

            FirstTimeLoad = False


            Me.Cursor = Cursors.Default

            ' Overrides any year set above with the current one, e.g. 2015 gives "2016-2017" for
            ' an assessment year or "2015-2016" for a financial year.
            If ToolStripLabel1.Text = "AssessmentYear" Then
                TSAssyr.Text = (gCurrentFinyear + 1) & "-" & (gCurrentFinyear + 2)
            Else
                TSAssyr.Text = gCurrentFinyear & "-" & gCurrentFinyear + 1
            End If

            tlscmbChallanChallan.SelectedIndex = 0

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Me.Cursor = Cursors.Default
        Finally
            ' Runs even when Load fails, so the grid always fills the form.
            DataGridViewChallan.Height = Me.Height
            DataGridViewChallan.Width = Me.Width
        End Try
    End Sub

    ''' <summary>
    ''' n picks the query. 3 uses the global current year and the raw section text. 2 reads the year
    ''' from the year combo and maps the section through getValueFormCode. 4 (forced for ITNS-17)
    ''' ignores the section. Any other n leaves the table empty and the grid untouched.
    ''' </summary>
    Public Sub FetchData(n As Integer)
        Try
            If loadform = True Then
                If tlscmbChallanChallan.Text = "ITNS-17" Then
                    n = 4
                End If
                If tlscmbChallanOrganisation.Items.Count > 0 Then
                    D_OrgCode = Trim(tlscmbChallanOrganisation.SelectedValue.ToString)
                    Dim dtc As New DataTable
                    ' Stops when the year text gives no leading year, or when no section is chosen
                    ' outside mode 4.
                    If Trim(Strings.Left(TSAssyr.Text, 4)) = "" Or (Trim(tlscmbsection.Text) = "" And Not n = 4) Then
                        Exit Sub
                    End If
                    If n = 3 Then
                        ' A form code is passed only from 2013 onward; earlier years pass an empty
                        ' code.
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                dtc = rp.getChallanInfo(D_OrgCode, gCurrentFinyear, Trim(tlscmbsection.Text), gCurrentQuarter, gCurrentFormCode)
                            Case Else
                                dtc = rp.getChallanInfo(D_OrgCode, gCurrentFinyear, Trim(tlscmbsection.Text), gCurrentQuarter, "")
                        End Select
                    ElseIf n = 2 Then
                        Select Case gCurrentFinyear
                            Case Is >= 2013

                                ' The year is the first four characters of the combo text, e.g.
                                ' "2014-2015" becomes 2014.
                                dtc = rp.getChallanInfo(D_OrgCode, CInt(Trim(Strings.Left(TSAssyr.Text, 4))), sec.getValueFormCode(Trim(tlscmbsection.Text)), gCurrentQuarter, gCurrentFormCode)

                            Case Else
                                dtc = rp.getChallanInfo(D_OrgCode, CInt(Trim(Strings.Left(TSAssyr.Text, 4))), sec.getValueFormCode(Trim(tlscmbsection.Text)), gCurrentQuarter, "")
                        End Select
                    ElseIf n = 4 Then
                        dtc = rp.getChallanInfo(D_OrgCode, CInt(Trim(Strings.Left(TSAssyr.Text, 4))), "", gCurrentQuarter, "")
                    End If
                    ' An empty result leaves the grid as the caller left it. Every caller clears
                    ' the columns first, so the grid then shows nothing.
                    If dtc.Rows.Count > 0 Then
                        With DataGridViewChallan
                            .Columns.Clear()
                            .MultiSelect = False
                            .SelectionMode = GridViewSelectionMode.CellSelect
                            .ReadOnly = True
                            .DataSource = dtc
                            ' Columns 1 to 3 each take a quarter of the grid. Column 4 takes the
                            ' rest, e.g. width 800 gives 200 + 200 + 200 and 800 - 600 = 200.
                            .Columns(1).Width = (.Width) / 4
                            .Columns(2).Width = (.Width) / 4
                            .Columns(3).Width = (.Width) / 4
                            If tlscmbsection.Text <> "192" Then
                                .Columns(4).Width = .Width - ((.Width) / 4 * 3)
                            End If
                            ' Column 0 stays in the data but is hidden; the print handler reads
                            ' the selected challan's id from it.
                            .Columns(0).IsVisible = False

                        End With
                    End If
                End If
            End If
        Catch ex As Exception
            getErrorMsg()

        End Try
    End Sub

    Private Sub DataGridViewChallan_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles DataGridViewChallan.ContextMenuOpening
        ' Suppresses the context menu only on row header cells; other cells keep theirs.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridViewChallan_DoubleClick(sender As Object, e As EventArgs) Handles DataGridViewChallan.DoubleClick
        Try
            ' A double-click prints the current row through the same path as the print button.
            tlsbtnPrintChallan_Click(sender, e)
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub tlscmbChallanOrganisation_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles tlscmbChallanOrganisation.SelectedIndexChanged
        Try
            ' Only after Load is the chosen organisation written to My.Settings, so it is selected
            ' again next time.
            If FirstTimeLoad = False Then
                tlscmbChallanOrganisation.DisplayMember = "Name"
                tlscmbChallanOrganisation.ValueMember = "Id"
                D_OrgCode = Trim(tlscmbChallanOrganisation.SelectedValue.ToString)
                My.Settings.gCurrentOrgID = D_OrgCode
                My.Settings.Save()
            End If
            GlobalOrgValue = tlscmbChallanOrganisation.Text
            DataGridViewChallan.Columns.Clear()
            ' Section 192 uses mode 3, with the global year; all other sections use mode 2, with
            ' the year chosen in the combo.
            If tlscmbsection.Text = "192" Then
                Call FetchData(3)
            Else
                Call FetchData(2)
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Private Sub TSAssyr_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles TSAssyr.SelectedIndexChanged
        Try
            ' Clears the old columns so that a query with no rows leaves the grid empty rather
            ' than stale.
            DataGridViewChallan.Columns.Clear()
            If tlscmbsection.Text = "192" Then
                Call FetchData(3)
            Else
                Call FetchData(2)
            End If

        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub


    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Me.Dispose()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds the section combo as plain strings: "192" first, then the fourth cell of each bound
    ''' item, leaving out 92A and 92B.
    ''' </summary>
    Public Sub LoadSection()


        Dim sec As New Section

        sec.FillSection(tlscmbsection, gCurrentFormCode, gCurrentFinyear, 0)

        Dim len As Integer = tlscmbsection.Items.Count
        ' A VB array declared with upper bound len holds len + 1 slots; slot 0 takes "192" and
        ' slots 1..len take the bound items.
        Dim arrsec(len) As String
        arrsec(0) = "192"
        For ii = 0 To tlscmbsection.Items.Count - 1
            arrsec(ii + 1) = tlscmbsection.Items(ii).Item(3).ToString()
        Next
        ' The combo is unbound before plain strings are added to it.
        tlscmbsection.DataSource = Nothing
        For i = 0 To arrsec.Length - 1
            If arrsec(i) <> "92A" And arrsec(i) <> "92B" Then
                tlscmbsection.Items.Add(arrsec(i))
            End If
        Next
        tlscmbsection.Text = "192"

    End Sub
    ''' <summary>
    ''' Resets the year list and label to suit the new section, then reloads the grid with the
    ''' matching mode.
    ''' </summary>
    Private Sub tlscmbsection_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles tlscmbsection.SelectedIndexChanged
        Try
            If tlscmbChallanOrganisation.Items.Count > 0 Then
                D_OrgCode = Trim(tlscmbChallanOrganisation.SelectedValue.ToString)
                With DataGridViewChallan
                    .Columns.Clear()
                End With
                If tlscmbsection.Text = "192" Then

                    ToolStripLabel1.Text = "AssessmentYear"
                    Dim dbcurrentfinyear As String
                    dbcurrentfinyear = gCurrentFinyear + 1 & "-" & gCurrentFinyear + 2
                    With TSAssyr

                        .Items.Clear()
                        .Items.Add("2016-2017")
                        .Items.Add("2015-2016")
                        .Items.Add("2014-2015")
                        .Items.Add("2013-2014")
                        .Items.Add("2012-2013")
                        .Items.Add("2011-2012")
                        .Items.Add("2010-2011")
                        .Items.Add("2009-2010")
                        .Items.Add("2008-2009")

                    End With
                    ' Opens on the current assessment year, e.g. 2015 gives "2016-2017".
                    TSAssyr.Text = dbcurrentfinyear

                    Call FetchData(3)
                Else
                    ToolStripLabel1.Text = "FinancialYear"
                    With TSAssyr
                        Dim dbfinyear As String
                        dbfinyear = gCurrentFinyear & "-" & gCurrentFinyear + 1

                        .Items.Clear()

                        .Items.Add("2015-2016")
                        .Items.Add("2014-2015")
                        .Items.Add("2013-2014")
                        .Items.Add("2012-2013")
                        .Items.Add("2011-2012")
                        .Items.Add("2010-2011")
                        .Items.Add("2009-2010")
                        .Items.Add("2008-2009")
                        .Items.Add("2007-2008")

                        .Text = dbfinyear
                    End With

                    Call FetchData(2)
                End If

            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' ITNS-281 passes the selected row to the TaxChallan dialog; ITNS-17 builds the Form 17
    ''' Crystal report for the chosen month and year.
    ''' </summary>
    Private Sub tlsbtnPrintChallan_Click(sender As Object, e As EventArgs) Handles tlsbtnPrintChallan.Click
        Try
            If DataGridViewChallan.Rows.Count > 0 Then
                If DataGridViewChallan.RowCount > 0 Then
                    FrmChallanParameter.IsBlankChallan = False

                    ' The chosen organisation is saved before printing.
                    My.Settings.gCurrentOrgID = Trim(tlscmbChallanOrganisation.SelectedValue.ToString)
                    If tlscmbChallanChallan.Text = "ITNS-281" Then
                        ' The hidden column 0 of the current row gives the challan id for the
                        ' TaxChallan form.
                        TaxChallan.SelectedRowId = DataGridViewChallan.CurrentRow.Cells(0).Value.ToString
                        TaxChallan.section = tlscmbsection.Text
                        TaxChallan.assyr = TSAssyr.Text.Trim
                        TaxChallan.Text = sProdName
                        TaxChallan.BringToFront()
                        TaxChallan.ShowDialog(Me)
                    Else
                        Dim oForm = New frmrptorganisation

                        Dim tmpReportDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                        Dim tmprp As New DataAccessLayer.clsReport
                        Dim tmprppath As String
                        ' The report file is looked up in the Reports folder under the
                        ' application's startup path. If it is missing, an exception goes to the
                        ' Catch below and is logged.
                        tmprppath = Application.StartupPath & "\" & "Reports\" & "formNo17x" & ".rpt"
                        If Not System.IO.File.Exists(tmprppath) Then
                            Throw New Exception("Unable to locate report file:" & vbCrLf & tmprppath)
                        End If
                        tmpReportDocument.Load(tmprppath)
                        tmpReportDocument.Refresh()


                        ' The calendar month number, 1 for January.
                        Dim intmonth As Integer = Me.tlscmbmonth.SelectedIndex + 1
                        Dim perInter, perOther, perPanelty As Double

                        ' Shifts the month to a year starting in April: calendar months 1 to 3
                        ' become 10 to 12, and 4 to 12 become 1 to 9, e.g. January 1 becomes 10
                        ' and April 4 becomes 1.
                        perInter = tmprp.getPerMonthValue("Interest", Me.tlscmbChallanOrganisation.SelectedValue, CInt(Strings.Left(TSAssyr.Text, 4)), CInt(IIf(intmonth <= 3, intmonth + 9, intmonth - 3)))
                        perOther = tmprp.getPerMonthValue("Others", Me.tlscmbChallanOrganisation.SelectedValue, CInt(Strings.Left(TSAssyr.Text, 4)), CInt(IIf(intmonth <= 3, intmonth + 9, intmonth - 3)))
                        perPanelty = tmprp.getPerMonthValue("Penalty", Me.tlscmbChallanOrganisation.SelectedValue, CInt(Strings.Left(TSAssyr.Text, 4)), CInt(IIf(intmonth <= 3, intmonth + 9, intmonth - 3)))

                        Dim total As Object
                        ' The total is asked for with the calendar month, while the per-month
                        ' values above and the record filter below use the shifted month.
                        total = tmprp.getForm17Total(Me.tlscmbChallanOrganisation.SelectedValue, CInt(Strings.Left(TSAssyr.Text, 4)), intmonth)
                        ' The same April-based shift, worked out from SelectedIndex: index 0
                        ' (January) gives 10 and index 3 (April) gives 1.
                        If tlscmbmonth.SelectedIndex <= 2 Then
                            intmonth = Me.tlscmbmonth.SelectedIndex + 10
                        Else
                            intmonth = Me.tlscmbmonth.SelectedIndex - 2
                        End If
                        ' The values are set as the formulas' text, so the report shows them as
                        ' they are.
                        tmpReportDocument.DataDefinition.FormulaFields("total11").Text = "" & total & ""
                        tmpReportDocument.DataDefinition.FormulaFields("Interest").Text = "" & perInter & ""
                        tmpReportDocument.DataDefinition.FormulaFields("Others").Text = "" & perOther & ""
                        tmpReportDocument.DataDefinition.FormulaFields("Penalty").Text = "" & perPanelty & ""

                        ' Limits the report to this organisation, shifted month and starting year,
                        ' e.g. January 2015 gives ChallanMonth 10 and FinYear 2015.
                        tmpReportDocument.RecordSelectionFormula = _
                            "{HeadEntryTaxDeposit.Orgid}='" & Me.tlscmbChallanOrganisation.SelectedValue & "' and {HeadEntryTaxDeposit.ChallanMonth}=" & _
                            intmonth & " and {HeadEntryTaxDeposit.FinYear}=" & Strings.Left(TSAssyr.Text, 4) & ""

                        oForm.Text = "Form 17"
                        oForm.BringToFront()
                        oForm.crv1.DisplayGroupTree = False
                        oForm.crv1.ShowGroupTreeButton = False
                        ' The report's database connection is set before it is bound to the
                        ' viewer.
                        tmpReportDocument = setReportConnection(tmpReportDocument)
                        oForm.crv1.ReportSource = tmpReportDocument
                        oForm.WindowState = FormWindowState.Maximized
                        oForm.ShowDialog(Me)
                        ' ShowDialog blocks until the viewer is closed, so the report is released
                        ' only after the user has finished with it.
                        tmpReportDocument.Close()
                        tmpReportDocument.Dispose()
                        oForm.Dispose()

                    End If
                End If
            Else
                ' No row to print.
                getMessageBox("No Record to Print")
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub DataGridViewChallan_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DataGridViewChallan.KeyPress
        ' Esc on the grid closes the form as well.
        If Asc(e.KeyChar) = Keys.Escape Then

            Me.Close()
            Me.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Switching challan type sets which toolbar items are shown, rebuilds the year list and
    ''' reloads the grid.
    ''' </summary>
    Private Sub tlscmbChallanChallan_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles tlscmbChallanChallan.SelectedIndexChanged
        If tlscmbChallanChallan.Text = "ITNS-281" Then
            Select Case gCurrentFinyear
                Case Is >= 2013
                    tlscmbsection.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                    ToolStripLabel2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                Case Else
                    tlscmbsection.Visibility = Telerik.WinControls.ElementVisibility.Visible
                    ToolStripLabel2.Visibility = Telerik.WinControls.ElementVisibility.Visible
            End Select

            ' ITNS-281 has no month filter, so the month controls are hidden.
            tlscmbmonth.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            tlslblmonth.Visibility = Telerik.WinControls.ElementVisibility.Collapsed


            ' Same section split as in Load and the section handler: 192 gets assessment years and
            ' mode 3, others get financial years and mode 2.
            If tlscmbsection.Text = "192" Then
                ToolStripLabel1.Text = "AssessmentYear"
                Dim dbcurrentfinyear As String
                dbcurrentfinyear = gCurrentFinyear + 1 & "-" & gCurrentFinyear + 2
                With TSAssyr
                    .Items.Clear()
                    .Items.Add("2016-2017")
                    .Items.Add("2015-2016")
                    .Items.Add("2014-2015")
                    .Items.Add("2013-2014")
                    .Items.Add("2012-2013")
                    .Items.Add("2011-2012")
                    .Items.Add("2010-2011")
                    .Items.Add("2009-2010")
                    .Items.Add("2008-2009")

                End With
                TSAssyr.Text = dbcurrentfinyear
                Call FetchData(3)
            Else
                ToolStripLabel1.Text = "FinancialYear"
                Dim dbfinyear As String
                dbfinyear = gCurrentFinyear & "-" & gCurrentFinyear + 1
                With TSAssyr
                    .Items.Clear()

                    .Items.Add("2015-2016")
                    .Items.Add("2014-2015")
                    .Items.Add("2013-2014")
                    .Items.Add("2012-2013")
                    .Items.Add("2011-2012")
                    .Items.Add("2010-2011")
                    .Items.Add("2009-2010")
                    .Items.Add("2008-2009")
                    .Items.Add("2007-2008")
                    .Text = dbfinyear
                End With
                Call FetchData(2)
            End If
        ElseIf tlscmbChallanChallan.Text = "ITNS-17" Then
            ' ITNS-17 always uses financial years and shows the month picker used by the Form 17
            ' print.
            Select Case gCurrentFinyear
                Case Is >= 2013
                    tlscmbsection.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                    ToolStripLabel2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                Case Else
                    tlscmbsection.Visibility = Telerik.WinControls.ElementVisibility.Visible
                    ToolStripLabel2.Visibility = Telerik.WinControls.ElementVisibility.Visible
            End Select
            ToolStripLabel1.Text = "FinancialYear"
            tlscmbmonth.Visibility = Telerik.WinControls.ElementVisibility.Visible
            tlslblmonth.Visibility = Telerik.WinControls.ElementVisibility.Visible


            With TSAssyr
                .Items.Clear()

                .Items.Add("2015-2016")
                .Items.Add("2014-2015")
                .Items.Add("2013-2014")
                .Items.Add("2012-2013")
                .Items.Add("2011-2012")
                .Items.Add("2010-2011")
                .Items.Add("2009-2010")
                .Items.Add("2008-2009")
                .Items.Add("2007-2008")

                ' ITNS-17 opens on 2009-2010 and not on the current year.
                .Text = "2009-2010"
            End With
            ' Mode 4 queries by organisation and year only.
            Call FetchData(4)

        End If

    End Sub

    Private Sub tlscmbChallanOrganisation_SelectedValueChanged(sender As Object, e As Telerik.WinControls.UI.Data.ValueChangedEventArgs) Handles tlscmbChallanOrganisation.SelectedValueChanged
        validate_combo(tlscmbChallanOrganisation, "Name")
    End Sub

    ''' <summary>
    ''' The designer builds the controls first, then the window gets the composited extended style.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the designer.
        InitializeComponent()
        'It removes the flicker from a Datagrid filling.
        Dim Style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        Style = Style Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, Style)
        'code to disable dropdown which appear while right click on applications
        AddHandler CType(Me.RadCommandBar1.CustomizeContextMenu, Telerik.WinControls.UI.RadItemsPopupControl).DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening

    End Sub
    ''' <summary>
    ''' Cancels every opening of the command bar's customize menu.
    ''' </summary>
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

End Class

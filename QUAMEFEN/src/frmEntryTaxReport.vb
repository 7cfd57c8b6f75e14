' Shows a Crystal Reports view of tax deduction transactions for the current organisation and
' financial year, filtered by report mode, deductee, month range, section and, in some modes,
' challan number. Load fills the filter combos, and then one report build runs. After that, each
' filter change flows through loadChallan, which either rebinds the challan-number list or
' rebuilds the report through loadReport. loadReport turns the combo selections into a record
' selection formula, loads the matching .rpt file into a new viewer, and stamps organisation
' details into report formulas. The flags FirstTimeLoad, loadFlag and reportflag stop handlers
' from building reports while the form is still filling its controls or a build is already
' running. Option Compare Text makes the string comparisons below, such as the combo text checks,
' ignore case.
Option Compare Text
Imports System.Windows.Forms
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports DataAccessLayer
Imports System.IO

Public Class frmEntryTaxReport
    ''' <summary>
    ''' Full path of the .rpt file picked by loadReport. It keeps its last value between builds.
    ''' </summary>
    Dim strrpt As String
    ''' <summary>
    ''' Report document currently shown in the viewer. loadReport replaces it on each successful
    ''' build, and ToolStripButton2_Click closes it.
    ''' </summary>
    Dim cr As New ReportDocument
    ''' <summary>
    ''' Organisation and deductee IDs as text. loadReport, loadChallan and fillDeductee all
    ''' overwrite orgid before use.
    ''' </summary>
    Dim orgid, deduID As String
    Dim finyear As Integer
    Dim rp As New clsReport
    ''' <summary>
    ''' Set during Load only after every combo has been filled. loadReport builds nothing while it
    ''' is False, and the From-month handler uses it to decide whether to pull its own selection
    ''' back.
    ''' </summary>
    Dim loadFlag As Boolean = False

    ''' <summary>
    ''' Cleared while loadReport builds a report and set again when the build ends, also when it
    ''' fails. loadReport does nothing while it is False.
    ''' </summary>
    Dim reportflag As Boolean = True
    ''' <summary>
    ''' Helper that fills the section combo and converts section display text into the codes used in
    ''' selection formulas.
    ''' </summary>
    Dim sec As New GenricClass.Section
    ''' <summary>
    ''' Calendar month numbers (1 to 12) worked out from the April-first month combos in loadReport.
    ''' </summary>
    Dim frmMonth, toMonth As Integer
    Dim section As String = ""
    ''' <summary>
    ''' True while Load fills the combos. loadChallan and tlscmborg_SelectedIndexChanged return
    ''' early while it is set, so selection changes during setup do not trigger builds.
    ''' </summary>
    Dim FirstTimeLoad As Boolean = True
    ''' <summary>
    ''' Viewer hosted in pnlReport. loadReport creates a fresh one on every call.
    ''' </summary>
    Dim crTaxReportViewer As New CrystalReportViewer
    ''' <summary>
    ''' Counts report rebuilds requested through the non-challan path of loadChallan. It is logged
    ''' on each build, and at 30 the form shuts the application down.
    ''' </summary>
    Dim i1 As Integer = 1

    ''' <summary>
    ''' Restores the main window caption to the product name and current organisation when this
    ''' report form closes.
    ''' </summary>
    Private Sub frmEntryTaxReport_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub

    Private Sub frmEntryTaxReport_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        ' Asc of the Escape character is 27, which matches the numeric value of Keys.Escape.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub frmEntryTaxReport_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If loadFlag = True Then
        End If
    End Sub

    ''' <summary>
    ''' Sizes the form to fill the tab master below its menu, fills every filter combo, and then
    ''' runs the first report build. The order matters: FirstTimeLoad stays True while combos are
    ''' filled, so their change handlers do nothing, and loadFlag is set just before the explicit
    ''' loadReport call.
    ''' </summary>
    Private Sub frmEntryTaxReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ChangeBackGroundImage(Me)
            loadFlag = 0
            Me.Top = 0
            Me.Left = 0
            Me.Width = FrmTabMaster.Width - 12
            Me.Height = FrmTabMaster.Height - FrmTabMaster.MenuStrip.Height - 68
            Me.BringToFront()
            FirstTimeLoad = True
            ' Report modes. loadReport matches these exact texts to choose the .rpt file and extra
            ' filter, and tlscmbChallan_SelectedIndexChanged matches them to show or hide the
            ' challan-number combo.
            With tlscmbChallan.Items
                .Add("All")
                .Add("With Challan")
                .Add("With Deductee")
                .Add("TDS Report")
            End With

            tlscmbChallan.Text = "All"
            With tlscmbFromMonth.Items
                .Clear()
                ' Lists the months of a financial year starting in April. i runs 4 to 15, and
                ' values above 12 wrap, so index 0 is April and index 11 is March.
                For i As Integer = 4 To 12 + 3
                    If i <= 12 Then
                        .Add(MonthName(i))
                    Else
                        .Add(MonthName(i - 12))
                    End If
                Next
            End With
            ' Selecting April here fires the From handler while the To combo has no selection
            ' (index -1). From 0 > To -1, but loadFlag is still False, so nothing is undone or
            ' built.
            tlscmbFromMonth.SelectedIndex = 0
            With tlscmbToMonth.Items
                .Clear()
                For i As Integer = 4 To 12 + 3
                    If i <= 12 Then
                        .Add(MonthName(i))
                    Else
                        .Add(MonthName(i - 12))
                    End If
                Next
            End With
            ' Selecting March makes the default range the whole year. The To handler calls
            ' loadChallan, which returns at once because FirstTimeLoad is still True.
            tlscmbToMonth.SelectedIndex = 11
            ' Deductees must be bound before any report build, because loadReport reads
            ' tlscmbEmployeeWiseName.SelectedValue.
            fillDeductee()
            LoadSection()

            If tlscmbsection.Items.Count > 0 Then tlscmbsection.SelectedIndex = 0
            FirstTimeLoad = False
            loadFlag = 1
            loadReport()
            tlscmbChallan.Focus()

        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            ' Shows the form even when setup threw, so the user still sees the error state.
            Me.Visible = True
        End Try
    End Sub

    Private Sub LoadSection()
        ' Fills the section combo for the current financial year. The method name indicates it
        ' includes an All entry, which loadReport treats as no section filter.
        sec.FillSectionWithAll(tlscmbsection, "", gCurrentFinyear)
    End Sub

    ''' <summary>
    ''' Close button. It releases the Crystal report document and viewer before disposing the form.
    ''' Errors during this teardown are swallowed so the form still closes.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Try
            Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(crTaxReportViewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If rpt IsNot Nothing Then
                rpt.Close()
                rpt.Dispose()
            End If

            ' Clears ReportSource before disposing the viewer so it does not hold the closed
            ' document.
            If crTaxReportViewer.ReportSource IsNot Nothing Then
                crTaxReportViewer.ReportSource = Nothing
                crTaxReportViewer.Dispose()
            End If

            GC.Collect()
        Catch ex As Exception

        End Try
        Me.WindowState = FormWindowState.Normal
        Me.Dispose()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Walks the viewer's direct child controls, looks for tool strips, and hides every item whose
    ''' AccessibleName contains buttonName. String.Contains is case-sensitive and is not affected by
    ''' Option Compare Text. Items with no accessible name are skipped.
    ''' </summary>
    Private Sub HideCRToolbarButton(viewer As CrystalReportViewer, buttonName As String)
        For Each ctl As Control In viewer.Controls
            If TypeOf ctl Is ToolStrip Then
                Dim strip As ToolStrip = DirectCast(ctl, ToolStrip)
                For Each item As ToolStripItem In strip.Items
                    If Not IsNothing(item.AccessibleName) Then
                        If item.AccessibleName.Contains(buttonName) Then
                            item.Visible = False
                        End If
                    End If
                Next
            End If
        Next

    End Sub
    ''' <summary>
    ''' Rebuilds the report from the current filter selections. Each call first swaps in a new
    ''' docked viewer, even when the flags then block the build. With loadFlag and reportflag both
    ''' True, it maps the month combos to calendar dates, picks the .rpt by year and mode, builds
    ''' the selection formula, and binds the report once organisation info is read. Every failure,
    ''' including a missing .rpt file, is logged and shown, and reportflag is set back to True.
    ''' </summary>
    Private Sub loadReport()
        Try
            Dim strpwd As String

            crTaxReportViewer = New CrystalReportViewer
            Dim rptDoc As New ReportDocument
            pnlReport.Controls.Clear()
            pnlReport.Controls.Add(crTaxReportViewer)
            crTaxReportViewer.Dock = DockStyle.Fill

            ' HIDE REPORT TOOLBAR
            HideCRToolbarButton(crTaxReportViewer, "Toggle Parameter Panel")

            Dim tmpString As String = ""
            Dim rs As OleDb.OleDbDataReader
            strpwd = My.Settings.DBPassWord
            ' ODBC setup runs before the flag check, so it happens on every call, including calls
            ' that build nothing.
            Call ConfigureODBC()
            If loadFlag = True And reportflag = True Then
                If Len(My.Settings.gCurrentOrgID.ToString) > 0 Then
                    Clslogger.LogInfo(i1)
                    ' Blocks nested builds while this one runs, for example when a handler fires
                    ' during the build.
                    reportflag = False
                    orgid = My.Settings.gCurrentOrgID.ToString
                    deduID = tlscmbEmployeeWiseName.SelectedValue.ToString
                    finyear = gCurrentFinyear
                    ' Maps the April-first combo index to a calendar month. Index 0 gives 4
                    ' (April), and index 9 gives 13, which wraps to 1 (January).
                    frmMonth = tlscmbFromMonth.SelectedIndex + 4
                    If frmMonth > 12 Then frmMonth = frmMonth - 12
                    toMonth = tlscmbToMonth.SelectedIndex + 4
                    If toMonth > 12 Then toMonth = toMonth - 12
                    Dim finyear1 As Integer
                    Dim finyear2 As Integer

                    ' January to March fall in the calendar year after finyear. Example: with
                    ' finyear 2019, from-index 9 (January) gives finyear1 2020, and to-index 11
                    ' (March) gives finyear2 2020, so the range ends at date(2020,3,31).
                    If frmMonth < 4 Then
                        finyear1 = finyear + 1
                    Else
                        finyear1 = finyear
                    End If

                    If toMonth <= 3 Then
                        finyear2 = finyear + 1
                    Else
                        finyear2 = finyear
                    End If

                    ' Financial years from 2013 on use the *2013 report files and the
                    ' DeducteeTransactions2013 / headentrytaxdeposit2013 tables. Earlier years use
                    ' the files and tables without that suffix.
                    Select Case finyear
                        Case Is >= 2013

                            ' tmpString holds an extra Crystal filter clause that is appended to
                            ' the end of the selection formula. It is set for a specific challan
                            ' number or for rows with an empty challan ID.
                            If tlscmbChallan.Text = "All" Then
                                strrpt = Application.StartupPath & "\reports\frmTaxDepositReport2013.rpt"
                                tmpString = ""
                            ElseIf tlscmbChallan.Text = "With Challan" Then
                                strrpt = Application.StartupPath & "\reports\frmTaxChallanDepositReport2013.rpt"
                                ' Only a specific challan narrows the report. Choosing the All row
                                ' of tlscmbChallanNo leaves tmpString empty.
                                If tlscmbChallanNo.Text <> "All" Then
                                    tmpString = "and trim({headentrytaxdeposit2013.Challanno})='" & tlscmbChallanNo.Text & "'"

                                End If

                            ElseIf tlscmbChallan.Text = "With Out Challan" Then
                                strrpt = Application.StartupPath & "\reports\frmNonChallanTaxDepositReport2013.rpt"
                                tmpString = " and trim({DeducteeTransactions2013.Challanid})=''"

                            ElseIf tlscmbChallan.Text = "With Deductee" Then
                                strrpt = Application.StartupPath & "\reports\frmtaxchallandepositreport2016.rpt"

                            ElseIf tlscmbChallan.Text = "TDS Report" Then
                                strrpt = Application.StartupPath & "\reports\taxChallanTDSReport.rpt"
                                If tlscmbChallanNo.Text <> "All" Then
                                    tmpString = "and trim({headentrytaxdeposit2013.Challanno})='" & tlscmbChallanNo.Text & "'"
                                End If
                            End If

                        Case Else

                            If tlscmbChallan.Text = "All" Then
                                strrpt = Application.StartupPath & "\reports\frmTaxDepositReport.rpt"
                                tmpString = ""
                            ElseIf tlscmbChallan.Text = "With Challan" Then
                                strrpt = Application.StartupPath & "\reports\frmTaxChallanDepositReport.rpt"
                                If tlscmbChallanNo.Text <> "All" Then
                                    tmpString = "and trim({headentrytaxdeposit.Challanno})='" & tlscmbChallanNo.Text & "'"

                                End If

                            ElseIf tlscmbChallan.Text = "With Out Challan" Then
                                strrpt = Application.StartupPath & "\reports\frmNonChallanTaxDepositReport.rpt"
                                tmpString = " and trim({DeducteeTransactions.Challanid})=''"

                            ElseIf tlscmbChallan.Text = "TDS Report" Then
                                strrpt = Application.StartupPath & "\reports\taxChallanTDSReport.rpt"
                                If tlscmbChallanNo.Text <> "All" Then
                                    tmpString = "and trim({headentrytaxdeposit.Challanno})='" & tlscmbChallanNo.Text & "'"
                                End If
                            End If
                    End Select

                    ' A missing report file is raised as an exception so the Catch below reports
                    ' it and sets reportflag back.
                    If File.Exists(strrpt) = False Then
                        Throw New Exception("Report File Not avilable")
                    Else
                        cr = Nothing
                        cr = New ReportDocument
                        cr.Load(strrpt)
                        cr.Refresh()
                        crTaxReportViewer.Refresh()
                        section = tlscmbsection.Text
                        ' The formula is reset so nothing saved in the .rpt file survives if no
                        ' branch below assigns one.
                        cr.RecordSelectionFormula = ""
                        ' An empty section combo is treated the same as All, which means no
                        ' section condition.
                        If section = "" Then section = "All"
                        Select Case finyear
                            Case Is >= 2013
                                If section = "All" Then
                                    ' The All row added by fillDeductee carries this ID. When it
                                    ' is selected, the DeducteeID condition is left out, so every
                                    ' deductee of the organisation is included.
                                    If tlscmbEmployeeWiseName.SelectedValue.ToString = "00000000-0000-0000-0000-000000000000" Then
                                        ' Crystal selection formula: organisation, financial year,
                                        ' and DateAmountPaid from the first day of frmMonth to the
                                        ' last day of toMonth. DaysInMonth supplies the end day,
                                        ' for example 29 for February 2020. tmpString follows.
                                        cr.RecordSelectionFormula = "{DeducteeTransactions2013.OrgID}='" & orgid & "' and " &
                                                                          "{DeducteeTransactions2013.Finyear}=" & finyear & " and {DeducteeTransactions2013.DateAmountPaid}>=date(" & finyear1 & "," & frmMonth & ",01) and " &
                                                                         "{DeducteeTransactions2013.DateAmountPaid} <=date(" & finyear2 & "," & toMonth & "," & DateTime.DaysInMonth(finyear2, toMonth) & ") " & tmpString

                                    Else
                                        cr.RecordSelectionFormula = "{DeducteeTransactions2013.OrgID}='" & orgid & "' and " &
                                                                          "{DeducteeTransactions2013.DeducteeID} ='" & deduID & "' and {DeducteeTransactions2013.Finyear}=" & finyear & " and {DeducteeTransactions2013.DateAmountPaid}>=date(" & finyear1 & "," & frmMonth & ",01) and " &
                                                                         "{DeducteeTransactions2013.DateAmountPaid} <=date(" & finyear2 & "," & toMonth & "," & DateTime.DaysInMonth(finyear2, toMonth) & ") " & tmpString

                                    End If
                                Else

                                    ' Converts the section's display text to its code. 94J and 94I
                                    ' are then replaced by the comma-joined lists shown, which are
                                    ' placed inside the IN clause below.
                                    section = sec.getValueFormText(section)
                                    If section = "94J" Then section = "94J,4JA,4JB"
                                    If section = "94I" Then section = "94I,4IA,4IB"
                                    If tlscmbEmployeeWiseName.SelectedValue.ToString = "00000000-0000-0000-0000-000000000000" Then
                                        cr.RecordSelectionFormula = "{DeducteeTransactions2013.OrgID}='" & orgid & "' and " &
                                                                          "{DeducteeTransactions2013.Finyear}=" & finyear & " and {DeducteeTransactions2013.DateAmountPaid}>=date(" & finyear1 & "," & frmMonth & ",01) and " &
                                                                         "{DeducteeTransactions2013.DateAmountPaid} <=date(" & finyear2 & "," & toMonth & "," & DateTime.DaysInMonth(finyear2, toMonth) & ") and " &
                                                                         "{DeducteeTransactions2013.SectionCode} IN('" & section & "') " & tmpString

                                    Else
                                        cr.RecordSelectionFormula = "{DeducteeTransactions2013.OrgID}='" & orgid & "' and " &
                                                                          "{DeducteeTransactions2013.DeducteeID} ='" & deduID & "' and {DeducteeTransactions2013.Finyear}=" & finyear & " and {DeducteeTransactions2013.DateAmountPaid}>=date(" & finyear1 & "," & frmMonth & ",01) and " &
                                                                         "{DeducteeTransactions2013.DateAmountPaid} <=date(" & finyear2 & "," & toMonth & "," & DateTime.DaysInMonth(finyear2, toMonth) & ") and " &
                                                                         "{DeducteeTransactions2013.SectionCode} IN ('" & section & "') " & tmpString

                                    End If
                                End If
                            Case Else
                                If section = "All" Then
                                    If tlscmbEmployeeWiseName.SelectedValue.ToString = "00000000-0000-0000-0000-000000000000" Then
                                        cr.RecordSelectionFormula = "{DeducteeTransactions.OrgID}='" & orgid & "' and " &
                                                                          "{DeducteeTransactions.Finyear}=" & finyear & " and {DeducteeTransactions.DateAmountPaid}>=date(" & finyear1 & "," & frmMonth & ",01) and " &
                                                                         "{DeducteeTransactions.DateAmountPaid} <=date(" & finyear2 & "," & toMonth & "," & DateTime.DaysInMonth(finyear2, toMonth) & ") " & tmpString

                                    Else
                                        cr.RecordSelectionFormula = "{DeducteeTransactions.OrgID}='" & orgid & "' and " &
                                                                          "{DeducteeTransactions.DeducteeID} ='" & deduID & "' and {DeducteeTransactions.Finyear}=" & finyear & " and {DeducteeTransactions.DateAmountPaid}>=date(" & finyear1 & "," & frmMonth & ",01) and " &
                                                                         "{DeducteeTransactions.DateAmountPaid} <=date(" & finyear2 & "," & toMonth & "," & DateTime.DaysInMonth(finyear2, toMonth) & ") " & tmpString

                                    End If
                                Else

                                    ' Before 2013, the section code is matched by plain equality
                                    ' instead of an IN clause.
                                    section = sec.getValueFormText(section)
                                    If tlscmbEmployeeWiseName.SelectedValue.ToString = "00000000-0000-0000-0000-000000000000" Then
                                        cr.RecordSelectionFormula = "{DeducteeTransactions.OrgID}='" & orgid & "' and " &
                                                                          "{DeducteeTransactions.Finyear}=" & finyear & " and {DeducteeTransactions.DateAmountPaid}>=date(" & finyear1 & "," & frmMonth & ",01) and " &
                                                                         "{DeducteeTransactions.DateAmountPaid} <=date(" & finyear2 & "," & toMonth & "," & DateTime.DaysInMonth(finyear2, toMonth) & ") and " &
                                                                         "{DeducteeTransactions.SectionCode}='" & section & "' " & tmpString

                                    Else
                                        cr.RecordSelectionFormula = "{DeducteeTransactions.OrgID}='" & orgid & "' and " &
                                                                          "{DeducteeTransactions.DeducteeID} ='" & deduID & "' and {DeducteeTransactions.Finyear}=" & finyear & " and {DeducteeTransactions.DateAmountPaid}>=date(" & finyear1 & "," & frmMonth & ",01) and " &
                                                                         "{DeducteeTransactions.DateAmountPaid} <=date(" & finyear2 & "," & toMonth & "," & DateTime.DaysInMonth(finyear2, toMonth) & ") and " &
                                                                         "{DeducteeTransactions.SectionCode}='" & section & "' " & tmpString

                                    End If
                                End If
                        End Select
                        ' Reads the organisation's name and TAN into report formula fields. Quotes
                        ' in the name are doubled so the value stays a valid quoted Crystal
                        ' string. The viewer only receives the report inside this loop, so if no
                        ' organisation row comes back, nothing is shown.
                        rs = rp.getOrganisationInfo(orgid)
                        Do While rs.Read()
                            cr.DataDefinition.FormulaFields("orgName").Text = "'" & Replace(rs("OrganisationName").ToString, "'", "''") & "'"
                            cr.DataDefinition.FormulaFields("TAN").Text = "'" & rs("TAN").ToString & "'"
                            crTaxReportViewer.ReportSource = cr
                        Loop
                        ' Allows the next build. The error path does the same in Catch.
                        reportflag = True
                    End If
                End If
            End If

        Catch ex As Exception
            reportflag = True
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles a filter change after the initial load. In With Challan or TDS Report mode it only
    ''' rebinds the challan-number combo: an All row is placed first, followed by challans matching
    ''' the organisation, year, months, section and deductee. In every other mode it counts the
    ''' request and rebuilds the report directly.
    ''' </summary>
    Private Sub loadChallan()

        Try
            If FirstTimeLoad = False Then
                Dim dtChallan As New DataTable
                Dim dtChallan1 As New DataTable
                Dim ChallanIDColumn As New DataColumn("ChallanID")
                Dim ChallanNoColumn As New DataColumn("ChallanNo")
                Dim Orgidcolumn As New DataColumn("Orgid")
                Dim ds4 As New DataSet
                orgid = ""
                section = ""
                If tlscmbChallan.Text = "With Challan" Or tlscmbChallan.Text = "TDS Report" Then

                    orgid = My.Settings.gCurrentOrgID.ToString

                    ' getValueFormCode is used here, while loadReport uses getValueFormText on the
                    ' section text.
                    section = sec.getValueFormCode(tlscmbsection.Text)
                    If section = "" Then section = "All"

                    dtChallan.Columns.Add(ChallanIDColumn)
                    dtChallan.Columns.Add(ChallanNoColumn)
                    dtChallan.Columns.Add(Orgidcolumn)
                    ' The first row becomes the All entry of the challan combo. Rows merged from
                    ' getChallanNoInfo follow it, so All stays at index 0.
                    dtChallan.Rows.Add()
                    dtChallan.Rows(0)("ChallanID") = "00000000-0000-0000-0000-000000000000"
                    dtChallan.Rows(0)("ChallanNo") = "All"
                    dtChallan.Rows(0)("Orgid") = "00000000-0000-0000-0000-000000000000"
                    ds4.Tables.Add(dtChallan)

                    ' Month arguments are the 1-based positions in the April-first list, so April
                    ' is 1 and March is 12. They are not calendar month numbers.
                    dtChallan1 = rp.getChallanNoInfo(orgid, gCurrentFinyear, tlscmbFromMonth.SelectedIndex + 1, tlscmbToMonth.SelectedIndex + 1, section, tlscmbEmployeeWiseName.SelectedValue.ToString)
                    ds4.Tables(0).Merge(dtChallan1)
                    ' The unnamed table takes the default name Table1 when it is added to the
                    ' DataSet, and the lookup by "table1" finds it because DataSet table lookup
                    ' falls back to a case-insensitive match.
                    tlscmbChallanNo.DataSource = ds4.Tables("table1")
                    tlscmbChallanNo.DisplayMember = "ChallanNo"
                    tlscmbChallanNo.ValueMember = "ChallanID"
                Else
                    ' The check runs before the increment, so the shutdown happens on the 30th
                    ' rebuild through this path, since i1 starts at 1. The filters are disabled
                    ' and the flag is set before Application.Exit.
                    If i1 = 30 Then
                        ShowMessage("Maximum number of mouse scrolls has been exceed, Kindly Restart the application", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        tlscmbChallan.Enabled = False
                        tlscmbEmployeeWiseName.Enabled = False
                        tlscmbToMonth.Enabled = False
                        tlscmbsection.Enabled = False
                        tlscmbChallanNo.Enabled = False
                        tlscmbFromMonth.Enabled = False
                        exitFromEntryTaxreort = True
                        Application.Exit()
                    End If
                    i1 = val(i1) + 1
                    Call loadReport()
                End If
            End If
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Binds the deductee combo to an All row followed by the organisation's deductees for the
    ''' current financial year, and selects All. It does nothing when no organisation ID is stored,
    ''' but the settings are saved either way.
    ''' </summary>
    Private Sub fillDeductee()
        Try

            Dim dtDeductee As New DataTable
            Dim dtDeductee1 As New DataTable
            Dim DeducteeIDColumn As New DataColumn("DeducteeID")
            ' Typed as Integer so the merged deductee rows and the All row's code of 0 share one
            ' column type.
            Dim DeducteeRecCodeColumn As New DataColumn("Recipent Code", GetType(Integer))
            Dim DeducteeRecNameColumn As New DataColumn("Recipent Name")
            Dim ds As New DataSet
            If Len(My.Settings.gCurrentOrgID.ToString) > 0 Then
                orgid = My.Settings.gCurrentOrgID.ToString
                dtDeductee.Columns.Add(DeducteeIDColumn)
                dtDeductee.Columns.Add(DeducteeRecCodeColumn)
                dtDeductee.Columns.Add(DeducteeRecNameColumn)
                dtDeductee.Rows.Add()
                dtDeductee.Rows(0)("DeducteeID") = "00000000-0000-0000-0000-000000000000"
                dtDeductee.Rows(0)("Recipent Code") = 0
                dtDeductee.Rows(0)("Recipent Name") = "All"
                ds.Tables.Add(dtDeductee)

                dtDeductee1 = rp.getDeductee(orgid, gCurrentFinyear)
                ' Merge appends the fetched rows under matching column names, so the All row stays
                ' at index 0.
                ds.Tables(0).Merge(dtDeductee1)
                tlscmbEmployeeWiseName.DataSource = ds.Tables("table1")
                tlscmbEmployeeWiseName.DisplayMember = "Recipent Name"
                tlscmbEmployeeWiseName.ValueMember = "DeducteeID"
                If tlscmbEmployeeWiseName.Items.Count > 0 Then tlscmbEmployeeWiseName.SelectedIndex = 0
            End If
            My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString
            My.Settings.Save()
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same deductee rebinding as fillDeductee, but skipped during the first load.
    ''' </summary>
    Private Sub tlscmborg_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            If FirstTimeLoad = False Then
                Dim dtDeductee As New DataTable
                Dim dtDeductee1 As New DataTable
                Dim DeducteeIDColumn As New DataColumn("DeducteeID")
                Dim DeducteeRecCodeColumn As New DataColumn("Recipent Code", GetType(Integer))
                Dim DeducteeRecNameColumn As New DataColumn("Recipent Name")
                Dim ds As New DataSet
                If Len(My.Settings.gCurrentOrgID.ToString) > 0 Then
                    orgid = My.Settings.gCurrentOrgID.ToString
                    dtDeductee.Columns.Add(DeducteeIDColumn)
                    dtDeductee.Columns.Add(DeducteeRecCodeColumn)
                    dtDeductee.Columns.Add(DeducteeRecNameColumn)
                    dtDeductee.Rows.Add()
                    dtDeductee.Rows(0)("DeducteeID") = "00000000-0000-0000-0000-000000000000"
                    dtDeductee.Rows(0)("Recipent Code") = 0
                    dtDeductee.Rows(0)("Recipent Name") = "All"
                    ds.Tables.Add(dtDeductee)

                    dtDeductee1 = rp.getDeductee(orgid, gCurrentFinyear)
                    ds.Tables(0).Merge(dtDeductee1)
                    tlscmbEmployeeWiseName.DataSource = ds.Tables("table1")
                    tlscmbEmployeeWiseName.DisplayMember = "Recipent Name"
                    tlscmbEmployeeWiseName.ValueMember = "DeducteeID"
                    If tlscmbEmployeeWiseName.Items.Count > 0 Then tlscmbEmployeeWiseName.SelectedIndex = 0
                End If
                My.Settings.gCurrentOrgID = My.Settings.gCurrentOrgID.ToString
                My.Settings.Save()
            End If
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Defers to loadChallan, which decides whether to refresh challan numbers or the report.
    ''' </summary>
    Private Sub tlscmbfinyear_SelectedIndexChanged(sender As Object, e As EventArgs)
        Call loadChallan()
    End Sub

    ''' <summary>
    ''' A new deductee changes which challans qualify, or rebuilds the report in the modes without a
    ''' challan list.
    ''' </summary>
    Private Sub tlscmbEmployeeWiseName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tlscmbEmployeeWiseName.SelectedIndexChanged
        Call loadChallan()
        tlscmbEmployeeWiseName.Focus()
    End Sub

    ''' <summary>
    ''' Keeps From no later than To. After load, a From later than To pushes To forward to match.
    ''' During load, the second check can only pull From back once loadFlag is set. When the range
    ''' is valid, the change goes through loadChallan.
    ''' </summary>
    Private Sub tlscmbFromMonth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tlscmbFromMonth.SelectedIndexChanged
        If FirstTimeLoad = False Then
            If tlscmbFromMonth.SelectedIndex > tlscmbToMonth.SelectedIndex Then
                tlscmbToMonth.SelectedIndex = tlscmbFromMonth.SelectedIndex
            End If
        End If
        If tlscmbFromMonth.SelectedIndex > tlscmbToMonth.SelectedIndex Then
            If loadFlag = True Then
                tlscmbFromMonth.SelectedIndex = tlscmbToMonth.SelectedIndex
            End If
        Else
            Call loadChallan()
        End If
        tlscmbFromMonth.Focus()
    End Sub

    ''' <summary>
    ''' If To moves before From, From is pulled back instead. Setting From fires its own handler,
    ''' which calls loadChallan, so this branch does not call loadChallan a second time.
    ''' </summary>
    Private Sub tlscmbToMonth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tlscmbToMonth.SelectedIndexChanged
        If tlscmbFromMonth.SelectedIndex > tlscmbToMonth.SelectedIndex Then
            tlscmbFromMonth.SelectedIndex = tlscmbToMonth.SelectedIndex
        Else
            Call loadChallan()
        End If
        tlscmbToMonth.Focus()
    End Sub

    Private Sub tlscmbsection_MouseEnter(sender As Object, e As EventArgs) Handles tlscmbsection.MouseEnter

    End Sub

    Private Sub tlscmbsection_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tlscmbsection.SelectedIndexChanged
        Call loadChallan()
        tlscmbsection.Focus()
    End Sub

    ''' <summary>
    ''' Shows the challan-number combo and its label only in the two modes that filter by challan.
    ''' It then refreshes the challan list, and calls the challan-number handler directly so the
    ''' report is rebuilt for the new mode. Errors are ignored.
    ''' </summary>
    Private Sub tlscmbChallan_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tlscmbChallan.SelectedIndexChanged

        Try
            If tlscmbChallan.Text = "With Challan" Or tlscmbChallan.Text = "TDS Report" Then
                tlscmbChallanNo.VisibleInStrip = True
                tlslblchallanNo.VisibleInStrip = True
            Else
                tlscmbChallanNo.VisibleInStrip = False
                tlslblchallanNo.VisibleInStrip = False
            End If
            Call loadChallan()
            tlscmbChallan.Focus()
            Call tlscmbChallanNo_SelectedIndexChanged(sender, e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub crTaxReportViewer_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Any challan-number change, including the direct call from the mode handler, rebuilds the
    ''' report.
    ''' </summary>
    Private Sub tlscmbChallanNo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tlscmbChallanNo.SelectedIndexChanged
        Call loadReport()
        tlscmbChallanNo.Focus()
    End Sub

    Private Sub tlscmbsection_MouseHover(sender As Object, e As EventArgs) Handles tlscmbsection.MouseHover

    End Sub

    ''' <summary>
    ''' After the designer setup, it turns on the WS_EX_COMPOSITED extended style, which makes
    ''' Windows paint the form and its child controls double-buffered and reduces flicker as the
    ''' report viewer is replaced. Reading Me.Handle creates the window handle at this point.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Dim i As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        i = i Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, i)
        ' Cancels every opening of the command bar's customize menu, so users cannot change the
        ' toolbar layout.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening

    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Forces one repaint after the form first appears, so the composited window is drawn in full.
    ''' </summary>
    Private Sub frmEntryTaxReport_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.Invalidate()
    End Sub

    Private Sub frmEntryTaxReport_FormClosing(
    sender As Object,
    e As FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub
End Class

' Lets the user choose a form code, a quarter and an authorised person, then rebuilds a temporary
' table of deductee transactions and shows the 10B Crystal report in a modal viewer. The report
' reads its year, form code, quarter, authorised person and organisation through formula fields of
' its challan subreport. The Load handler must run first: it fills the form-code and quarter
' combos and the authorised-person grid that the OK handler and GetAuthorizedSelectedId read. Two
' export functions render one report per id in the semicolon-separated empid field to PDF files in
' a scratch folder, advancing PbarPdf as they go. Option Compare Text makes "=" string tests here
' ignore case.
Option Compare Text
Imports TorteLor
Imports QUAMEFEN.modCommon
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports System.IO
Imports System.Data.OleDb
Imports GenericFunctionLayer
Public Class frm10BReportInfo
    Private AsstYear As Integer = 0
    ''' <summary>
    ''' Supplies the authorised-person grid data, plus the temp-table, tax-paid and salary lookups
    ''' used by the PDF export.
    ''' </summary>
    Dim rp As New clsReport
    Public findText As String
    Public FormType As String
    ''' <summary>
    ''' Set from gCurrentFinyear by the OK handler; the export functions take their own finyear
    ''' parameter, which hides this field.
    ''' </summary>
    Private finyear As Integer
    ''' <summary>
    ''' Current organisation id, copied from settings on load and passed to the subreport and to the
    ''' tax-paid lookup.
    ''' </summary>
    Public D_OrgCode As String
    ''' <summary>
    ''' Both export functions split this on ";" and write one PDF per piece.
    ''' </summary>
    Public empid As String
    ''' <summary>
    ''' Holds "Email" only while Button1 drives the OK handler, and is "" at all other times.
    ''' </summary>
    Public sButtonName As String = ""
    ''' <summary>
    ''' OrgName and TanNo are reset and then filled in upper case by GetOrgNameandTanNo.
    ''' </summary>
    Private OrgName As String
    Private TanNo As String
    Private FiledEarlierType As String = ""
    Private FiledEarlierTokenNo As String = ""


    ''' <summary>
    ''' Reading Me.Handle creates the window handle, so this must follow InitializeComponent.
    ''' WS_EX_COMPOSITED has Windows paint the form and its children double-buffered, which reduces
    ''' flicker.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim extendedStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        extendedStyle = extendedStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, extendedStyle)

    End Sub
    Private Sub frm10BReportInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)

        Try
            D_OrgCode = My.Settings.gCurrentOrgID
            ' Stored in a shared variable that the exports later pass to GetDGEmployeePan.
            sBranchidWorksheet = D_OrgCode

            With cmbFormType
                .Items.Clear()
                ' The blank entry matches none of the codes tested in the OK handler, so choosing
                ' it skips rebuilding the temp table.
                .Items.Add("")
                .Items.Add("24Q")
                .Items.Add("26Q")
                .Items.Add("27Q")
                .Items.Add("27EQ")
                .Items.Add("All")
            End With

            With cmbquater
                .Items.Clear()
                .Items.Add("Quarter1")
                .Items.Add("Quarter2")
                .Items.Add("Quarter3")
                .Items.Add("Quarter4")
                .Items.Add("All")
                ' Setting SelectedIndex here raises cmbquater_SelectedIndexChanged. Unregistered
                ' users stay on Quarter1.
                .SelectedIndex = 0
                If bRegisteredUser = True Then
                    .SelectedIndex = gCurrentQuarter - 1
                End If
            End With


            ' Column 0 holds the person id. It is hidden but still read by
            ' GetAuthorizedSelectedId.
            With dgvAuthorised
                .DataSource = rp.getAuthorzedPersonDetail(D_OrgCode)
                .Columns(0).IsVisible = False
                .Columns(1).Width = 245
                .Columns(2).Width = 240
                .Columns(3).Width = 215
                .Columns(4).Width = 215
            End With
            ' Preselects the first person so a report can run without the user picking a row.
            If dgvAuthorised.RowCount > 0 Then
                dgvAuthorised.Rows(0).IsSelected = True
            End If

            Me.Text = "Audit Report 10B"
            If bRegisteredUser = False Then
                ' Button1 starts the email path, which unregistered users cannot use.
                Button1.Enabled = False
            End If
            ' Runs for every user. With an unregistered user and gCurrentQuarter 3, the index
            ' becomes 2, the change handler forces it back to 0, sets gCurrentQuarter to 1 and
            ' shows the demo dialog.
            cmbquater.SelectedIndex = gCurrentQuarter - 1
        Catch ex As Exception
            ' Load failures show a generic message and are logged, and the form stays open.
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try

    End Sub

    Private Sub btnAuthorisedReportInfoOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuthorisedReportInfoOk.Click
        ' Unregistered users see only the demo dialog. No report is built.
        If bRegisteredUser = False Then
            frmDemo.ShowDialog()

            Exit Sub
        End If

        ' The bar is used only by the PDF exports, so it stays hidden while the viewer report
        ' runs.
        PbarPdf.Minimum = 0
        PbarPdf.Visible = False
        Dim sAuthorised As String = ""
        Try
            Dim criteriaquater As String = ""
            Dim formCodeString As String = ""
            Dim updatesql As String = ""
            Dim ftype As String = ""
            ftype = cmbFormType.Text
            Dim qstring As Integer = 0
            If ftype IsNot Nothing Then

                ' Maps the quarter to a list of three ChallanMonth values plus a quarter number.
                ' For example, Quarter2 gives " in(4,5,6)" and 2. "All" lists all twelve months
                ' and leaves qstring at 0.
                Select Case cmbquater.Text.ToString
                    Case "Quarter1"
                        criteriaquater = " in(1,2,3)"
                        qstring = 1
                    Case "Quarter2"
                        criteriaquater = " in(4,5,6)"
                        qstring = 2
                    Case "Quarter3"
                        criteriaquater = " in(7,8,9)"
                        qstring = 3
                    Case "Quarter4"
                        criteriaquater = " in(10,11,12)"
                        qstring = 4
                    Case "All"
                        criteriaquater = " in(1,2,3,4,5,6,7,8,9,10,11,12)"

                End Select

                ' Read before the table rebuild. It returns cell 0 of the current grid row.
                sAuthorised = GetAuthorizedSelectedId()

                If ftype = "All" Or ftype = "24Q" Or ftype = "26Q" Or ftype = "27EQ" Or ftype = "27Q" Then
                    If ftype = "All" Then
                        ftype = "24Q', '26Q', '27Q', '27EQ"
                    End If
                    Dim dt As DataTable
                    ' The database table list decides whether the temp table exists. The
                    ' delete-and-insert query is built only when it does.
                    dt = ClsDLDataManager.GetDataBaseTable
                    If dt.Select("TABLE_NAME='DDTransactionTempReport2013'").Length > 0 Then
                        ' Clears every earlier row so the report sees only this run's selection.
                        updatesql = "Delete from DDTransactionTempReport2013 "
                        ClsDLDataManager.executequery(updatesql, True)
                        ' Copies the current organisation's transactions for this year and these
                        ' form codes. Only rows whose challan is among deposits with the same
                        ' organisation, year and form codes, paid in one of the quarter's months,
                        ' are copied.
                        formCodeString = "insert  into DDTransactionTempReport2013  select * from DeducteeTransactions2013 Where Orgid='" & My.Settings.gCurrentOrgID & "' and finyear=" & gCurrentFinyear & " "
                        formCodeString = formCodeString & " and formcode IN('" & ftype & "') "
                        formCodeString = formCodeString & " and Challanid  in (Select Challanid from HeadentryTaxdeposit2013 Where Orgid='" & My.Settings.gCurrentOrgID & "' "
                        formCodeString = formCodeString & " and finyear=" & gCurrentFinyear & " and formcode IN('" & ftype & "') and Challanmonth " & criteriaquater & " ) "

                    End If
                    ClsDLDataManager.executequery(formCodeString, True)

                End If
            End If

            Dim selrpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            Dim StrQuery As String = ""
            Dim frmrptorganisation As New frmrptorganisation
            ConfigureODBC()
            Dim FormType As String = ""
            ' This local hides the public FormType field, so the field keeps its value.
            FormType = ClsDLDataManager.GetScalarValue("Select Orgtype from OrganizationMaster where Orgid='" & My.Settings.gCurrentOrgID.ToString() & "' ")
            StrQuery = Application.StartupPath & "/Reports/CrReport10B.rpt"

            ' A missing .rpt file in the Reports folder under the startup path stops the run after
            ' a message.
            If File.Exists(StrQuery) = False Then
                ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Dim sYear As String
            sYear = gCurrentFinyear
            finyear = gCurrentFinyear
            ' Also copied into a shared worksheet variable for other code that reads it.
            sAssmentyearWorksheet = gCurrentFinyear
            selrpt.Load(StrQuery)
            ' Formula text must be a Crystal expression, so string values are wrapped in single
            ' quotes.
            selrpt.Subreports("rpt26QChallan.rpt").DataDefinition.FormulaFields("Ass_year").Text = "'" & sYear & "'"

            ' Section_code is set only for a single code. A blank choice, or "All" expanded into a
            ' comma list, leaves the report's own value. Contains is ordinal and is not affected
            ' by Option Compare Text.
            If ftype <> "All" And ftype <> "" And ftype.Contains(",") = False Then
                selrpt.Subreports("rpt26QChallan.rpt").DataDefinition.FormulaFields("Section_code").Text = "'" & ftype & "'"
            End If

            ' qstring is 0 for "All", so the Quarter formula is then left as defined in the
            ' report.
            If qstring > 0 Then
                selrpt.Subreports("rpt26QChallan.rpt").DataDefinition.FormulaFields("Quarter").Text = "'" & qstring & "'"
            End If

            selrpt.Subreports("rpt26QChallan.rpt").DataDefinition.FormulaFields("Auth_org_id0").Text = "'" & sAuthorised & "'"
            selrpt.Subreports("rpt26QChallan.rpt").DataDefinition.FormulaFields("org_id0").Text = "'" & D_OrgCode.ToString() & "'"

            selrpt.Refresh()
            ' setReportConnection returns the document to use, so its result replaces selrpt.
            selrpt = setReportConnection(selrpt)
            frmrptorganisation.crv1.ReportSource = selrpt
            frmrptorganisation.crv1.ShowGroupTreeButton = True
            frmrptorganisation.crv1.ShowGroupTree()
            frmrptorganisation.crv1.ShowCloseButton = True
            frmrptorganisation.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            frmrptorganisation.BringToFront()

            frmrptorganisation.WindowState = FormWindowState.Maximized
            frmrptorganisation.Text = ""
            frmrptorganisation.crv1.ShowGroupTreeButton = True
            ' ShowDialog blocks until the viewer closes. The viewer, the report and this form are
            ' then disposed, so the form closes after one report.
            frmrptorganisation.ShowDialog(Me)
            frmrptorganisation.Dispose()
            selrpt.Close()
            selrpt.Dispose()

            Me.Dispose()

        Catch ex As Exception
            ' Unlike Load, this handler shows the error without logging it.
            getErrorMsg()

        End Try

    End Sub

   



    Private Sub btnAuthorisedReportInfoCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuthorisedReportInfoCancel.Click
        ' Resets the PDF progress bar before the form is torn down.
        PbarPdf.Value = 0
        PbarPdf.Visible = False
        Me.Dispose()
        Me.Close()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        sButtonName = "Email"
        ' PerformClick runs the OK handler synchronously, so the "Email" flag is visible
        ' throughout that run and cleared as soon as it returns.
        btnAuthorisedReportInfoOk.PerformClick()
        sButtonName = ""
    End Sub

    Private Sub dgvAuthorised_ContextMenuOpening(ByVal sender As System.Object, ByVal e As ContextMenuOpeningEventArgs) Handles dgvAuthorised.ContextMenuOpening
        ' Only the row-header context menu is cancelled. Data cells keep their menu.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Private Sub cmbquater_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbquater.SelectedIndexChanged
        ' Unregistered users may use only Quarter1. Any other choice is forced back to index 0,
        ' which raises this handler again through the Else branch, and the demo dialog opens.
        If cmbquater.SelectedIndex > 0 And bRegisteredUser = False Then
            cmbquater.SelectedIndex = 0
            gCurrentQuarter = cmbquater.SelectedIndex + 1
            FrmRegular.lblQuarter.Text = "Quarter " & gCurrentQuarter
            Dim frmdemoname As New frmDemo
            frmdemoname.ShowDialog(Me)
        Else

            ' Shows the shared gCurrentQuarter, which this branch does not change from the combo
            ' selection.
            FrmRegular.lblQuarter.Text = "Quarter " & gCurrentQuarter
        End If
    End Sub

    ''' <summary>
    ''' Single quotes in Orgid are doubled before the id goes into the SQL text.
    ''' </summary>
    Public Sub GetOrgNameandTanNo(ByVal Orgid As String)
        OrgName = ""
        TanNo = ""
        Try

            ' The inner join returns nothing for an organisation without an OrgTDSDetail row,
            ' which leaves both fields blank. If several rows match, the last one read wins.
            Dim rtenpu As OleDbDataReader = ClsDLDataManager.getDataReader("Select OrgName,Tan from OrganizationMaster OM inner join OrgTDSDetail OD on OD.Orgid=OM.Orgid where OD.Orgid='" & Replace(Orgid, "'", "''") & "' ")
            If rtenpu.HasRows Then
                While rtenpu.Read
                    OrgName = UCase(rtenpu(0).ToString())
                    TanNo = UCase(rtenpu(1).ToString())
                End While
            End If
            rtenpu.Close()
        Catch ex As Exception
            ' On failure the error text is shown, and the fields keep whatever was set before the
            ' failure.
            ShowMessage(ex.Message(), MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)

        End Try

    End Sub
    ''' <summary>
    ''' Returns the id in hidden column 0 of the current row.
    ''' </summary>
    Public Function GetAuthorizedSelectedId() As String
        Dim strSno As String = ""
        Dim i As Integer = 0
        Try

            ' An index of -1 means no current row, so row 0's id is used instead. A blank
            ' current-row id returns "".
            If dgvAuthorised.CurrentRow.Index <> -1 Then
                If Len(Convert.ToString(dgvAuthorised.CurrentRow.Cells(0).Value)) > 0 Then
                    strSno = Convert.ToString(dgvAuthorised.CurrentRow.Cells(0).Value)
                End If
            Else
                strSno = dgvAuthorised.Rows(i).Cells(0).Value.ToString()
            End If
        Catch ex As Exception
            ' Also falls back to row 0 when CurrentRow is Nothing. With an empty grid this line
            ' throws, and the exception reaches the caller.
            strSno = dgvAuthorised.Rows(i).Cells(0).Value.ToString()
        End Try
        Return strSno
    End Function

    Private Function GetOrgNameworksheet(ByVal orgBrabchid As String) As String
        Dim sOrgName As String = ""
        Try
            ' If several rows match, the last name read wins. Any failure returns "".
            Dim rdrOrg As OleDbDataReader = ClsDLDataManager.getDataReader("select orgname from Organizationmaster where Orgid ='" & Replace(orgBrabchid, "'", "''") & "' ")
            While rdrOrg.Read
                sOrgName = rdrOrg(0).ToString()
            End While
            rdrOrg.Close()
        Catch ex As Exception
            sOrgName = ""
        End Try
        Return sOrgName
    End Function


    ''' <summary>
    ''' Writes one PDF per employee id in empid, with each id getting a fresh temp table and report
    ''' document. Returns True once every id is exported. It returns False on any failure, because
    ''' the result is preset to False and the inner Exit Function leaves it unchanged.
    ''' </summary>
    Private Function exportRpttoPDF(ByVal srptPath As String, ByRef cr As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal ss As String, ByVal finyear As Integer) As Boolean
        exportRpttoPDF = False

        Try
            Dim sSalaryRange As String
            Dim tottaxpaid As String
            Dim sFormNo As String
            Dim url As String = srptPath
            Dim empidarray() As String
            Dim i As Integer = 0
            ' An empty empid still splits into one empty id, so the loop runs once.
            empidarray = empid.Split(";")
            ' Deletes the whole folder with any earlier PDFs. CreateDir recreates it later for
            ' each employee.
            If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "/tmp16Pdf") = True Then
                Directory.Delete(My.Application.Info.DirectoryPath & "/tmp16Pdf", True)
            End If


            Dim k As Integer = 0

            PbarPdf.Minimum = 0
            ' Maximum equals the id count, and each successful export adds 1.
            PbarPdf.Maximum = empidarray.Length
            PbarPdf.Visible = True
            For n As Integer = 0 To empidarray.Length - 1
                rp.creatTemp_16_16AA()
                cr = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                tottaxpaid = Convert.ToString(rp.getTotalTaxpaid(empidarray(n).ToString(), finyear, D_OrgCode))
                ' A tax of "0" prints as "Zero". Any other amount goes through CurrencyToWord, and
                ' ";" in the result becomes a space.
                If tottaxpaid = "0" Then
                    sSalaryRange = "Zero"
                Else
                    sSalaryRange = Replace(CurrencyToWord(tottaxpaid.ToString()), ";", " ")
                End If
                ' The threshold is strict. A salary of 150000 gives "FORM NO. 16AA", and 150001
                ' gives "FORM NO. 16".
                If rp.getSalary(empidarray(n), finyear) > 150000 Then
                    sFormNo = "FORM NO. 16"
                Else
                    sFormNo = "FORM NO. 16AA"
                End If
                Dim empRow() As String = dgvAuthorised.CurrentRow.Cells(0).Value.ToString().Split("-")
                cr.Load(url)
                cr.DataDefinition.FormulaFields("authper").Text = "'" & ss & "'"
                cr.DataDefinition.FormulaFields("Ack1").Text = "'" & AckNumber_1 & "'"
                cr.DataDefinition.FormulaFields("Ack2").Text = "'" & AckNumber_2 & "'"
                cr.DataDefinition.FormulaFields("Ack3").Text = "'" & AckNumber_3 & "'"
                cr.DataDefinition.FormulaFields("Ack4").Text = "'" & AckNumber_4 & "'"
                ' Limits the report to 24Q rows for the authorised person id passed in ss.
                cr.RecordSelectionFormula = "{temp_16_16AA.FormCode}='24Q' and {OrgAuthorisedPersons.PRId} = '" & ss & "'"
                ' When the Part B flag is set, four detail sections are hidden.
                If bRptPartB = True Then
                    cr.ReportDefinition.Sections("DetailSection14").SectionFormat.EnableSuppress = True
                    cr.ReportDefinition.Sections("DetailSection15").SectionFormat.EnableSuppress = True

                    cr.ReportDefinition.Sections("DetailSection50").SectionFormat.EnableSuppress = True
                    cr.ReportDefinition.Sections("DetailSection17").SectionFormat.EnableSuppress = True
                End If
                cr = setReportConnection(cr)
                cr.Refresh()
                Dim sPDFPath As String = Application.StartupPath
                CreateDir(sPDFPath & "\tmp16Pdf")
                Dim sReportPath As String = ""
                sReportPath = url
                cr.Refresh()
                Try
                    sPDFPath = ""
                    Cursor = Cursors.WaitCursor
                    ' The file is named from the employee name with special characters removed,
                    ' plus the PAN. Two employees with the same name and PAN would overwrite each
                    ' other's file.
                    sPDFPath = Application.StartupPath & "\tmp16Pdf\" & RemoveSpecialCharactersFile(GetDGEmployeeName(empidarray(n).ToString())) & "_" & GetDGEmployeePan(empidarray(n), sBranchidWorksheet) & ".pdf"
                    If File.Exists(sPDFPath) Then
                        File.Delete(sPDFPath)
                    End If
                    'Code to export the report as a PDF 
                    Dim crExportOptions As New CrystalDecisions.Shared.ExportOptions
                    Dim crDiskFileDestinationOptions As New CrystalDecisions.Shared.DiskFileDestinationOptions
                    Dim crFormatTypeOptions As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                    crDiskFileDestinationOptions.DiskFileName = sPDFPath
                    crExportOptions = cr.ExportOptions
                    With crExportOptions

                        .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                        .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                        .DestinationOptions = crDiskFileDestinationOptions
                        .FormatOptions = crFormatTypeOptions
                    End With

                    ' The export options are taken from the document, and it writes a PDF to
                    ' sPDFPath. The shared conn is then closed.
                    cr.Export(crExportOptions)
                    conn.Close()

                    Cursor = Cursors.Default
                    cr.Dispose()
                    k += 1
                    PbarPdf.Value = k
                Catch ex As Exception
                    ' One failed export hides the bar, shows an error and returns False. Later ids
                    ' are not processed.
                    PbarPdf.Value = 0
                    PbarPdf.Visible = False
                    Cursor = Cursors.Default
                    getErrorMsg()
                    Exit Function
                End Try
                rp.DropTemp_16_16AA()
            Next
            PbarPdf.Value = 0
            PbarPdf.Visible = False
            Return True
        Catch ex As Exception
            PbarPdf.Value = 0
            PbarPdf.Visible = False
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Writes one PDF per employee id in empid, using the same steps and result rules as
    ''' exportRpttoPDF. The output goes to tmp16ExemptDeduction instead, and no temp table is used.
    ''' </summary>
    Private Function export16ExemptDeductionRpttoPDF(ByVal srptPath As String, ByRef cr As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal ss As String, ByVal finyear As Integer) As Boolean
        export16ExemptDeductionRpttoPDF = False

        Try
            Dim url As String = srptPath
            Dim empidarray() As String
            Dim i As Integer = 0
            empidarray = empid.Split(";")
            If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "/tmp16ExemptDeduction") = True Then
                Directory.Delete(My.Application.Info.DirectoryPath & "/tmp16ExemptDeduction", True)
            End If


            Dim k As Integer = 0

            PbarPdf.Minimum = 0
            PbarPdf.Maximum = empidarray.Length
            PbarPdf.Visible = True
            Dim dtDetails As New DataTable
            ' The authorised person's row is read once, before the loop. If there is no such row,
            ' the Rows(0) reads below throw, and the outer handler returns False.
            Dim str As String = "Select * from OrgAuthorisedPersons where orgid='" & My.Settings.gCurrentOrgID.ToString() & "' and PRID='" & ss.ToString().Replace("'", "''") & "' "
            dtDetails = ClsDLDataManager.getTable(str, True, False)
            For n As Integer = 0 To empidarray.Length - 1

                cr = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                cr.Load(url)
                ' FinYear is set without quotes, so the report receives it as a number.
                cr.DataDefinition.FormulaFields("FinYear").Text = gCurrentFinyear
                ' Quotes are doubled inside the Crystal string literals, so names with apostrophes
                ' keep a valid formula.
                cr.DataDefinition.FormulaFields("AuthPersonName").Text = "'" & dtDetails.Rows(0)("NameSignatory").ToString().Replace("'", "''") & "'"
                cr.DataDefinition.FormulaFields("AuthFatherName").Text = "'" & dtDetails.Rows(0)("PRFatherName").ToString().Replace("'", "''") & "'"
                cr.DataDefinition.FormulaFields("AuthDesignation").Text = "'" & dtDetails.Rows(0)("PRDesignation").ToString().Replace("'", "''") & "'"

                ' Selects the employee's salary record for the current organisation and
                ' gCurrentFinyear. The record must have at least one of fld1a, fld1b or fld1c
                ' above zero.
                cr.RecordSelectionFormula = "{EmployeesalaryDetails.OrgID} = '" & My.Settings.gCurrentOrgID.ToString() & "' and {EmployeesalaryDetails.finyear} = " & gCurrentFinyear & " and  {EmployeesalaryDetails.Empid}='" & empidarray(n).ToString() & "' and ({EmployeesalaryDetails.fld1a}>0 Or {EmployeesalaryDetails.fld1b}>0 Or {EmployeesalaryDetails.fld1c}>0) "
                cr = setReportConnection(cr)
                cr.Refresh()

                Dim sPDFPath As String = Application.StartupPath
                CreateDir(sPDFPath & "\tmp16ExemptDeduction")
                Dim sReportPath As String = ""
                sReportPath = url
                cr.Refresh()
                Try
                    sPDFPath = ""
                    Cursor = Cursors.WaitCursor

                    ' Uses the same name-and-PAN file naming as the Form 16 export.
                    sPDFPath = Application.StartupPath & "\tmp16ExemptDeduction\" & RemoveSpecialCharactersFile(GetDGEmployeeName(empidarray(n).ToString())) & "_" & GetDGEmployeePan(empidarray(n), sBranchidWorksheet) & ".pdf"
                    If File.Exists(sPDFPath) Then
                        File.Delete(sPDFPath)
                    End If
                    'Code to export the report as a PDF 
                    Dim crExportOptions As New CrystalDecisions.Shared.ExportOptions
                    Dim crDiskFileDestinationOptions As New CrystalDecisions.Shared.DiskFileDestinationOptions
                    Dim crFormatTypeOptions As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                    crDiskFileDestinationOptions.DiskFileName = sPDFPath
                    crExportOptions = cr.ExportOptions
                    With crExportOptions

                        .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                        .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                        .DestinationOptions = crDiskFileDestinationOptions
                        .FormatOptions = crFormatTypeOptions
                    End With

                    cr.Export(crExportOptions)
                    conn.Close()

                    Cursor = Cursors.Default
                    cr.Dispose()
                    k += 1
                    PbarPdf.Value = k
                Catch ex As Exception
                    ' As in the other export, the first failure stops the batch and returns False.
                    PbarPdf.Value = 0
                    PbarPdf.Visible = False
                    Cursor = Cursors.Default
                    getErrorMsg()
                    Exit Function
                End Try
            Next
            PbarPdf.Value = 0
            PbarPdf.Visible = False
            Return True
        Catch ex As Exception
            PbarPdf.Value = 0
            PbarPdf.Visible = False
            Return False

        End Try
    End Function
End Class

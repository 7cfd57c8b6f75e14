' Collects the signatory details for printing: date, place, certificate series and certificate
' type. It then exports one PDF per employee through Crystal Reports into a temporary folder under
' the application directory. Both export functions split the shared `empid` list on ";" and delete
' the previous run's folder. For each employee they load the report, set its formula fields and
' record selection, attach the connection, refresh, and write a file named name_PAN. They advance
' `PbarPdf` as they go. The Form 16 export also depends on the shared `rp` helper to create, fill
' and drop its temp table around each report, and it reads the `bRptPartB` flag kept by the Part B
' checkbox.
Option Compare Text

Imports Telerik.WinControls
Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer.Common
Imports System.ServiceProcess
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Telerik
Imports Telerik.WinControls.UI

Partial Public Class frmAuthorisedReportInfo
    Inherits Telerik.WinControls.UI.RadForm

#Region "Variables"

    Private AsstYear As Integer = 0
    ''' <summary>
    ''' Report helper shared by the series lookup and by every step of the temp-table cycle in
    ''' exportRpttoPDF: create, fill, series update and drop.
    ''' </summary>
    Private rp As New DataAccessLayer.clsReport
    ''' <summary>
    ''' Holds "Email" only while Button1 replays the OK button's click, and is empty at all other
    ''' times, so code running inside that click can tell the two paths apart.
    ''' </summary>
    Public sButtonName As String = ""
    ''' <summary>
    ''' Both fields are reset and then filled by SelectTolennoforreport. The token number is only
    ''' filled when the type comes back as "Y".
    ''' </summary>
    Private FiledEarlierType As String = ""
    Private FiledEarlierTokenNo As String = ""
#End Region

#Region "Events"

    Private Sub btnAuthorisedReportInfoCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuthorisedReportInfoCancel.Click
        ' Resets the progress bar before the form goes away, so an export cut short leaves no
        ' stale value behind.
        PbarPdf.Value = 0
        PbarPdf.Visible = False
        Me.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Proposes the next certificate number for the chosen series. For example, a stored last
    ''' number of 41 shows 42 in txtSeriesNo. exportRpttoPDF then adds the employee's position k to
    ''' that value.
    ''' </summary>
    Private Sub cmbSeries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSeries.SelectedIndexChanged
        Try
            Dim dr As OleDb.OleDbDataReader = Nothing
            ' Option Compare Text makes this comparison case-insensitive, so "none" also hides the
            ' number box. Clearing the text matters because exportRpttoPDF reads txtSeriesNo
            ' whenever the series is not "None".
            If cmbSeries.Text = "None" Then
                lblSeriesNo.Visible = False
                txtSeriesNo.Text = ""
                txtSeriesNo.Visible = False
            Else
                ' Two series groups exist. Form code 16/16AA looks up under "16", while both 16A
                ' and 27D share the "16A" numbering.
                If gCurrentFormCode = "16/16AA" Then
                    dr = rp.getSeriesText(D_OrgCode, cmbSeries.Text, "16")
                ElseIf gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
                    dr = rp.getSeriesText(D_OrgCode, cmbSeries.Text, "16A")
                End If
                If dr.HasRows = True Then
                    dr.Read()
                    lblSeriesNo.Visible = True
                    txtSeriesNo.Visible = True
                    ' Column 1 holds the last number issued. A value that does not parse as an
                    ' integer throws, and the catch below logs it without changing the visible
                    ' controls.
                    txtSeriesNo.Text = Convert.ToString(Integer.Parse(dr(1).ToString()) + 1)
                Else
                    lblSeriesNo.Visible = False
                    txtSeriesNo.Visible = False
                End If
                dr.Close()

            End If

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Returns False and shows a message when the date box is empty or unparsable; the box is
    ''' cleared in the unparsable case. On success it rewrites the text in a fixed day-first layout
    ''' with spaced slashes, for example a parsed 5 March 2020 becomes "05 / 03 / 2020".
    ''' </summary>
    Function DateCheck() As Boolean
        Try
            If txt24QDate.Text = "" Then
                ShowMessage("Please enter date", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Return False
            End If
            ' CType parses using the current culture, so the same typed text can mean a different
            ' day and month on another machine. Only the rewritten text is certain to be
            ' day-first.
            txt24QDate.Text = Format(CType(txt24QDate.Text, Date), "dd / MM / yyyy")
            Return True
        Catch ex As Exception
            ShowMessage("Please enter date in correct format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            txt24QDate.Text = ""
            Return False
        End Try
    End Function
    ''' <summary>
    ''' A zero from integeron marks the key as rejected. Replacing KeyChar with ChrW(0) swallows
    ''' that keystroke before it reaches the box.
    ''' </summary>
    Private Sub txt24QDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt24QDate.KeyPress
        Try
            Dim Charactor As Integer
            Charactor = integeron(Asc(e.KeyChar))
            If Charactor = 0 Then
                e.KeyChar = ChrW(0)
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same keystroke filter as the date box, but driven by integeronly. The series number later
    ''' goes through Val and CInt in exportRpttoPDF.
    ''' </summary>
    Private Sub txtSeriesNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSeriesNo.KeyPress
        Try
            Dim Charactor As Integer
            Charactor = integeronly(Asc(e.KeyChar))
            If Charactor = 0 Then
                e.KeyChar = ChrW(0)
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' PerformClick runs the OK handler synchronously, so the "Email" marker is visible for exactly
    ''' that one call and is cleared as soon as it returns.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        sButtonName = "Email"
        btnAuthorisedReportInfoOk.PerformClick()
        sButtonName = ""
    End Sub

    Private Sub dgvAuthorised_ContextMenuOpening(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles dgvAuthorised.ContextMenuOpening
        ' Suppresses the grid's context menu only on row header cells. Menus on data cells still
        ' open.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub dgvAuthorised_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAuthorised.SelectionChanged
        With dgvAuthorised
            If .SelectedRows.Count > 0 Then
                ' Columns 4 and 9 of the first selected row hold the signatory's father's name and
                ' place. A null cell here would throw, since Value.ToString is called directly.
                Me.txt24QFatherName.Text = .SelectedRows(0).Cells(4).Value.ToString()
                txt24QPlace.Text = .SelectedRows(0).Cells(9).Value.ToString()
            End If
        End With

    End Sub

    ''' <summary>
    ''' The amendment number box is shown only for "Yes" or "Amended". Otherwise it is also cleared,
    ''' because exportRpttoPDF prints its text as certificateNo whenever the new format is checked.
    ''' </summary>
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        If cmbType.Text = "Yes" Or cmbType.Text = "Amended" Then
            Label2.Visible = True
            txtamedmend.Visible = True
        Else
            Label2.Visible = False
            txtamedmend.Visible = False
            txtamedmend.Text = ""
        End If
    End Sub

    Private Sub chknewformat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chknewformat.ToggleStateChanged
        ' Turning the new format off hides the type and amendment controls but keeps their values.
        ' Turning it back on re-shows the amendment box only when the kept type still calls for
        ' it.
        If chknewformat.Checked = False Then

            cmbType.Visible = False
            lblType.Visible = False
            Label2.Visible = False
            txtamedmend.Visible = False

        Else
            cmbType.Visible = True
            lblType.Visible = True
            If cmbType.Text <> "Single" Then
                If cmbType.Text = "Yes" Or cmbType.Text = "Amended" Then
                    Label2.Visible = True
                    txtamedmend.Visible = True
                End If
            End If
        End If
    End Sub

    Private Sub cmbquater_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbquater.SelectedIndexChanged

        ' Users who are not registered are held to the first quarter. Any other pick snaps back to
        ' index 0, sets gCurrentQuarter to 1, refreshes the main form's label and opens frmDemo
        ' modally.
        If cmbquater.SelectedIndex > 0 And bRegisteredUser = False Then
            cmbquater.SelectedIndex = 0
            gCurrentQuarter = cmbquater.SelectedIndex + 1
            FrmRegular.lblQuarter.Text = "Quarter " & gCurrentQuarter
            Dim frmDemo As New frmDemo
            frmDemo.ShowDialog(Me)
            Exit Sub
        End If
        ' The label is refreshed from gCurrentQuarter as it already stands. This handler does not
        ' assign it from the new selection.
        FrmRegular.lblQuarter.Text = "Quarter " & gCurrentQuarter

    End Sub

    ''' <summary>
    ''' Both globals are blanked first, so a missing organisation or a failed query leaves them
    ''' empty. When several rows match, the loop keeps the last one, uppercased.
    ''' </summary>
    Public Sub GetOrgNameandTanNo(ByVal Orgid As String)

        OrgName = ""
        TanNo = ""

        Try
            Dim dr As OleDb.OleDbDataReader
            ' Single quotes in the id are doubled so the value stays inside its SQL string
            ' literal.
            dr = DataAccessLayer.ClsDLDataManager.getDataReader("Select OrgName,Tan from OrganizationMaster OM inner join OrgTDSDetail OD on OD.Orgid=OM.Orgid where OD.Orgid='" & Replace(Orgid, "'", "''") & "' ")

            If dr.HasRows = True Then
                Do While dr.Read
                    OrgName = UCase(dr(0).ToString)
                    TanNo = UCase(dr(1).ToString)
                Loop
            End If

            dr.Close()


        Catch ex As Exception

            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' Returns the first-column value of the current grid row, or "" when that cell is empty.
    ''' </summary>
    Function GetAuthorizedSelectedId() As String
        GetAuthorizedSelectedId = ""
        Dim k As Integer = 0
        Try
            If dgvAuthorised.CurrentRow.Index <> -1 Then
                If Len(Convert.ToString(dgvAuthorised.CurrentRow.Cells(0).Value)) > 0 Then
                    GetAuthorizedSelectedId = Convert.ToString(dgvAuthorised.CurrentRow.Cells(0).Value)
                End If
            Else
                ' With no current row index, or when reading the current row throws (for example
                ' because CurrentRow is Nothing), the first row's id is used instead.
                GetAuthorizedSelectedId = dgvAuthorised.Rows(k).Cells(0).Value.ToString()
            End If

        Catch ex As Exception
            GetAuthorizedSelectedId = dgvAuthorised.Rows(k).Cells(0).Value.ToString()
        End Try
        Return GetAuthorizedSelectedId
    End Function

    ''' <summary>
    ''' Both this handler and the Click handler below keep the global bRptPartB equal to the
    ''' checkbox state. exportRpttoPDF reads that flag to suppress four detail sections.
    ''' </summary>
    Private Sub ChkRptPartB_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRptPartB.ToggleStateChanged
        If ChkRptPartB.Checked Then
            bRptPartB = True
        Else
            bRptPartB = False
        End If
    End Sub

    Private Sub ChkRptPartB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkRptPartB.Click
        If ChkRptPartB.Checked Then
            bRptPartB = True
        Else
            bRptPartB = False
        End If
    End Sub

    ''' <summary>
    ''' Looks up whether this org, year, quarter and form was filed earlier. The quarter comes from
    ''' gCurrentQuarter written as "Q" plus the number, so 2 gives 'Q2'. Val turns a financial year
    ''' such as "2019" into the number 2019.
    ''' </summary>
    Private Sub SelectTolennoforreport(ByVal sOrgid As String, ByVal sFinyear As String, ByVal sFCode As String, ByVal sQt As String)
        Dim sQry As String = ""

        ' Cleared before querying, so a failed first query leaves both fields empty. The catch
        ' only logs.
        FiledEarlierType = ""
        FiledEarlierTokenNo = ""
        Try

            sQry = "Select SelFlag from PreviousTokenNo "
            sQry = sQry & " where orgid='" & Replace(sOrgid.ToString, "'", "''") & "' " & _
                           " and Finyear=" & Val(sFinyear) & " and Quarter='Q" & gCurrentQuarter & "' " & _
                           " and FormCode='" & Replace(sFCode, "'", "''") & "' "
            FiledEarlierType = Trim(GetScalarValue(sQry))

            ' Only the flag "Y" triggers the second query, which fetches the earlier token number
            ' from the same row.
            If FiledEarlierType = "Y" Then

                sQry = ""
                sQry = "Select TokenNo from PreviousTokenNo "
                sQry = sQry & " where orgid='" & Replace(sOrgid.ToString, "'", "''") & "' " & _
                               " and Finyear=" & Val(sFinyear) & " and Quarter='Q" & gCurrentQuarter & "' " & _
                               " and FormCode='" & Replace(sFCode, "'", "''") & "' and SelFlag='" & FiledEarlierType & "' "
                FiledEarlierTokenNo = Trim(GetScalarValue(sQry))
            Else
                FiledEarlierTokenNo = ""
            End If
        Catch ex As Exception
            sQry = ""
            Clslogger.LogInfo(ex.StackTrace & "  Error in FrmAuthorisedReportinfo ")
        End Try
    End Sub


#End Region

    Public Sub New()
        InitializeComponent()
        ' Reading Me.Handle forces the window to be created. Adding WS_EX_COMPOSITED makes Windows
        ' paint the form and its child controls double-buffered, which reduces flicker.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
    End Sub


    ''' <summary>
    ''' Returns the organisation name for the id, keeping the last row when several match. It
    ''' returns "" when nothing matches or the query fails.
    ''' </summary>
    Private Function GetOrgNameworksheet(ByVal orgBrabchid As String) As String
        Dim sText As String = ""
        Try
            Dim dtr As OleDb.OleDbDataReader
            dtr = getDataReader("select orgname from Organizationmaster where Orgid ='" & Replace(orgBrabchid, "'", "''") & "' ")
            Do While dtr.Read
                sText = dtr(0).ToString
            Loop
            dtr.Close()


        Catch ex As Exception
            sText = ""
        End Try
        Return sText
    End Function

    ''' <summary>
    ''' Writes one Form 16/16AA PDF per employee id in `empid`. For each id it fills a temp table,
    ''' renders the report for signatory `ss`, and exports the result. It returns True after all
    ''' files are written and False on an unexpected error. It also returns False via Exit Function
    ''' when one export fails, leaving any earlier PDFs on disk. `cr` is ByRef, so the caller is
    ''' left holding the last document created.
    ''' </summary>
    Private Function exportRpttoPDF(ByVal srptPath As String, ByRef cr As ReportDocument, ByVal ss As String, ByVal finyear As Integer) As Boolean

        Try

            Dim srptname, formno, pdfFileName As String
            Dim orgBranchidAddress As String()
            Dim tAmount As String
            Dim rptname As String = srptPath
            Dim pdfname As String
            Dim inc As Integer = 0
            ' `empid` is a ";"-separated list of employee ids, one PDF each. An empty string still
            ' yields one empty id, so the loop runs once.
            orgBranchidAddress = empid.Split(";")
            Dim tmpFolderPath As String = My.Application.Info.DirectoryPath & "/tmp16Pdf"
            ' The previous run's folder is removed so it holds only this run's PDFs. CreateDir
            ' inside the loop recreates it.
            If My.Computer.FileSystem.DirectoryExists(tmpFolderPath) Then
                Directory.Delete(tmpFolderPath, True)
            End If
            Dim inr As Integer = 0
            PbarPdf.Minimum = 0
            PbarPdf.Maximum = orgBranchidAddress.Length
            PbarPdf.Visible = True


            For k As Integer = 0 To orgBranchidAddress.Length - 1
                ' Each pass recreates the temp table, fills it for one employee, has the report
                ' read it during Refresh, and drops it after export. That is why the drop comes
                ' last in the loop.
                rp.creatTemp_16_16AA()

                cr = New ReportDocument
                tAmount = Convert.ToString(rp.getTotalTaxpaid(orgBranchidAddress(k).ToString, finyear, D_OrgCode))
                ' A total of "0" prints as "Zero". Any other total is turned into words by
                ' CurrencyToWord, with ";" separators in its result replaced by spaces.
                If tAmount = "0" Then
                    srptname = "Zero"
                Else
                    srptname = Replace(CurrencyToWord(tAmount.ToString), ";", " ")
                End If

                ' Salary strictly above 150000 gives Form 16. Exactly 150000 or less gives Form
                ' 16AA.
                If rp.getSalary(orgBranchidAddress(k), finyear) > 150000 Then
                    formno = "FORM NO. 16"
                Else
                    formno = "FORM NO. 16AA"
                End If

                Dim arrAuthorizedEmpId As String()

                If cmbSeries.Text <> "None" Then
                    ' Each employee gets the next number in turn. With series "A", txtSeriesNo 42
                    ' and k = 2, the number is 44 and the printed certificate reads "A 00044".
                    ' UpdateSeries16 stores each number as it is used.
                    pdfname = (Val(txtSeriesNo.Text) + k) & ";" & D_OrgCode & ";" & cmbSeries.Text
                    rp.UpdateSeries16((CInt(txtSeriesNo.Text) + k), D_OrgCode, cmbSeries.Text)
                    rp.FillTemp_16_16AA(D_OrgCode, orgBranchidAddress(k), finyear, "24Q", tAmount, srptname, formno, cmbSeries.Text & " 000" & (Val(txtSeriesNo.Text) + k), rp.getDeductibleAmount(orgBranchidAddress(k), finyear, My.Settings.ShowFrm16ListType).ToString())
                Else
                    Try
                        ' This fill is wrapped on its own so its error is shown as a message and
                        ' the loop goes on to render the report.
                        rp.FillTemp_16_16AA(D_OrgCode, orgBranchidAddress(k), finyear, "24Q", tAmount, srptname, formno, "", rp.getDeductibleAmount(orgBranchidAddress(k), finyear, My.Settings.ShowFrm16ListType).ToString())
                    Catch ex As Exception
                        ShowMessage(ex.Message, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
                    End Try


                End If

                arrAuthorizedEmpId = dgvAuthorised.CurrentRow.Cells(0).Value.ToString.Split("-")
                cr.Load(rptname)

                ' Crystal formula text must be a quoted string literal, so the value is wrapped in
                ' single quotes and any embedded quotes are doubled.
                cr.DataDefinition.FormulaFields("New_date").Text = "'" & Replace(Me.txt24QDate.Text.ToString, "'", "''") & "'"
                ' `ss` is the signatory's PRId. The record selection below uses it to pick that
                ' person's row from OrgAuthorisedPersons.
                cr.DataDefinition.FormulaFields("authper").Text = "'" & ss & "'"

                cr.DataDefinition.FormulaFields("Ack1").Text = "'" & AckNumber_1 & "'"
                cr.DataDefinition.FormulaFields("Ack2").Text = "'" & AckNumber_2 & "'"
                cr.DataDefinition.FormulaFields("Ack3").Text = "'" & AckNumber_3 & "'"
                cr.DataDefinition.FormulaFields("Ack4").Text = "'" & AckNumber_4 & "'"

                ' The type and certificate number fields are only set for the new format.
                ' Otherwise they keep whatever the report file itself holds.
                If chknewformat.Checked = True Then
                    cr.DataDefinition.FormulaFields("type").Text = "'" + cmbType.Text + "'"
                    cr.DataDefinition.FormulaFields("certificateNo").Text = "'" & Replace(Me.txtamedmend.Text, "'", "''") & "'"
                End If

                ' Limits the report to 24Q rows in the temp table joined to the chosen signatory.
                cr.RecordSelectionFormula = "{temp_16_16AA.FormCode}='24Q' and {OrgAuthorisedPersons.PRId} = '" & ss & "'"

                '*******Annexure B looping code**********
                If chkNew16.Checked Then
                    ' Annexure B reads its tax deposit rows from HeadEntryTaxDeposit2013 for
                    ' financial year 2013 or later, and from HeadEntryTaxDeposit before that. Both
                    ' filter on form 24Q and the current org and year.
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            cr.Subreports("ANNEXURE-B").RecordSelectionFormula = "{HeadEntryTaxDeposit2013.formcode} = '24Q' and {HeadEntryTaxDeposit2013.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {HeadEntryTaxDeposit2013.finyear} = " & gCurrentFinyear & ""
                        Case Else
                            cr.Subreports("ANNEXURE-B").RecordSelectionFormula = "{HeadEntryTaxDeposit.formcode} = '24Q' and {HeadEntryTaxDeposit.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {HeadEntryTaxDeposit.finyear} = " & gCurrentFinyear & ""
                    End Select

                End If

                ' When Part B is checked, these four named detail sections are hidden in the
                ' output. The names must match sections in the loaded report file, or the lookup
                ' throws.
                If bRptPartB Then

                    cr.ReportDefinition.Sections("DetailSection14").SectionFormat.EnableSuppress = True
                    cr.ReportDefinition.Sections("DetailSection15").SectionFormat.EnableSuppress = True
                    cr.ReportDefinition.Sections("DetailSection50").SectionFormat.EnableSuppress = True
                    cr.ReportDefinition.Sections("DetailSection17").SectionFormat.EnableSuppress = True
                End If

                ' The connection has to be set before Refresh so the report and its subreports
                ' read this application's database rather than the one stored in the report file.
                cr = setReportConnection(cr)
                cr.Refresh()

                Dim SavePdfPath As String = Application.StartupPath + "\tmp16Pdf"
                CreateDir(SavePdfPath)

                srptname = ""
                srptname = rptname
                cr.Refresh()

                Try
                    pdfFileName = ""
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    ' Files are named cleaned-employee-name_PAN.pdf. Two employees giving the same
                    ' name and PAN would write the same path, and the delete below lets the later
                    ' one replace the earlier.
                    pdfFileName = Application.StartupPath + "\tmp16Pdf\" + RemoveSpecialCharactersFile(GetDGEmployeeName(orgBranchidAddress(k).ToString)) + "_" + GetDGEmployeePan(orgBranchidAddress(k), sBranchidWorksheet) + ".pdf"
                    If System.IO.File.Exists(pdfFileName) Then
                        System.IO.File.Delete(pdfFileName)
                    End If


                    Dim CrExportOptions As ExportOptions = New ExportOptions
                    Dim CrDiskFileDestinationOptions As DiskFileDestinationOptions = New DiskFileDestinationOptions
                    Dim CrFormatTypeOptions As PdfRtfWordFormatOptions = New PdfRtfWordFormatOptions

                    With CrDiskFileDestinationOptions
                        .DiskFileName = pdfFileName
                    End With

                    ' The report's own ExportOptions object is reused and filled in, so the
                    ' options built on the line above are discarded.
                    CrExportOptions = cr.ExportOptions
                    With CrExportOptions
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.PortableDocFormat
                        .DestinationOptions = CrDiskFileDestinationOptions
                        .FormatOptions = CrFormatTypeOptions
                    End With

                    cr.Export(CrExportOptions)

                    ' The shared connection is closed after every export, and the report is
                    ' disposed, before the next employee is loaded.
                    conn.Close()

                    Me.Cursor = System.Windows.Forms.Cursors.Default

                    cr.Dispose()

                    inr = inr + 1
                    PbarPdf.Value = inr
                Catch ex As Exception
                    PbarPdf.Value = 0
                    PbarPdf.Visible = False
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    getErrorMsg()
                    Exit Function
                End Try

                'delete Temp_16_16AA Table
                rp.DropTemp_16_16AA()
            Next

            ' Normal completion hides and resets the progress bar before reporting success.
            PbarPdf.Value = 0
            PbarPdf.Visible = False

            Return True

        Catch ex As Exception
            ' Errors outside the per-file export, such as a failed report load or temp-table call,
            ' return False without a message.
            PbarPdf.Value = 0
            PbarPdf.Visible = False
            Return False
        End Try
    End Function

''' <summary>
''' Writes one exempt and deduction PDF per employee id in `empid` into its own temporary folder.
''' Unlike exportRpttoPDF, it builds no temp table. Signatory details are read once, before the
''' loop, and applied to every report.
''' </summary>
Private Function export16ExemptDeductionRpttoPDF(ByVal srptPath As String, ByRef cr As ReportDocument, ByVal ss As String, ByVal finyear As Integer) As Boolean

        Try

            Dim pdfFileName As String
            Dim orgBranchidAddress As String()
            Dim rptname As String = srptPath
            Dim inc As Integer = 0
            orgBranchidAddress = empid.Split(";")
            ' The previous run's folder is removed so only this run's PDFs remain. CreateDir
            ' inside the loop recreates it.
            Dim tmpFolderPath As String = My.Application.Info.DirectoryPath & "/tmp16ExemptDeduction"
            If My.Computer.FileSystem.DirectoryExists(tmpFolderPath) Then
                Directory.Delete(tmpFolderPath, True)
            End If
            Dim inr As Integer = 0
            PbarPdf.Minimum = 0
            PbarPdf.Maximum = orgBranchidAddress.Length
            PbarPdf.Visible = True
            Dim dtAuthorisedPerson As New DataTable
            ' Fetches the signatory row for the current org and `ss`. The formulas below use
            ' Rows(0), so when no row matches the first access throws and the outer handler
            ' returns False.
            dtAuthorisedPerson = getTable("Select * from OrgAuthorisedPersons where orgid='" & Replace(My.Settings.gCurrentOrgID.ToString, "'", "''") & "' and PRID='" & Replace(ss.ToString, "'", "''") & "' ", True, False)


            For k As Integer = 0 To orgBranchidAddress.Length - 1


                cr = New ReportDocument
                cr.Load(rptname)

                cr.DataDefinition.FormulaFields("New_date").Text = "'" & Replace(Me.txt24QDate.Text, "'", "''") & "'"
                cr.DataDefinition.FormulaFields("PlaceText").Text = "'" & Replace(Me.txt24QPlace.Text.ToString, "'", "''") & "'"
                ' FinYear is passed unquoted because the report formula expects a number, for
                ' example 2019.
                cr.DataDefinition.FormulaFields("FinYear").Text = "" & gCurrentFinyear & ""
                cr.DataDefinition.FormulaFields("AuthPersonName").Text = "'" & dtAuthorisedPerson.Rows(0)("NameSignatory").ToString().Replace("'", "''") & "'"
                cr.DataDefinition.FormulaFields("AuthFatherName").Text = "'" & dtAuthorisedPerson.Rows(0)("PRFatherName").ToString().Replace("'", "''") & "'"
                cr.DataDefinition.FormulaFields("AuthDesignation").Text = "'" & dtAuthorisedPerson.Rows(0)("PRDesignation").ToString().Replace("'", "''") & "'"


                ' Selects only this employee's salary rows for the current org and year where at
                ' least one of fld1a, fld1b or fld1c is above zero.
                cr.RecordSelectionFormula = "{EmployeesalaryDetails.OrgID} = '" & My.Settings.gCurrentOrgID.ToString & "' and {EmployeesalaryDetails.finyear} = " & gCurrentFinyear & " and  {EmployeesalaryDetails.Empid}='" & orgBranchidAddress(k).ToString & "' and ({EmployeesalaryDetails.fld1a}>0 Or {EmployeesalaryDetails.fld1b}>0 Or {EmployeesalaryDetails.fld1c}>0) "

                cr = setReportConnection(cr)
                cr.Refresh()

                Dim SavePdfPath As String = Application.StartupPath + "\tmp16ExemptDeduction"
                CreateDir(SavePdfPath)

                Dim srptname As String = ""
                srptname = rptname
                cr.Refresh()

                Try
                    pdfFileName = ""
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    ' Same name_PAN naming as exportRpttoPDF, in the exempt and deduction folder.
                    ' An existing file of the same name is deleted before export.
                    pdfFileName = Application.StartupPath + "\tmp16ExemptDeduction\" + RemoveSpecialCharactersFile(GetDGEmployeeName(orgBranchidAddress(k).ToString)) + "_" + GetDGEmployeePan(orgBranchidAddress(k), sBranchidWorksheet) + ".pdf"
                    If System.IO.File.Exists(pdfFileName) Then
                        System.IO.File.Delete(pdfFileName)
                    End If

                    Dim CrExportOptions As ExportOptions = New ExportOptions
                    Dim CrDiskFileDestinationOptions As DiskFileDestinationOptions = New DiskFileDestinationOptions
                    Dim CrFormatTypeOptions As PdfRtfWordFormatOptions = New PdfRtfWordFormatOptions

                    With CrDiskFileDestinationOptions
                        .DiskFileName = pdfFileName
                    End With

                    CrExportOptions = cr.ExportOptions
                    With CrExportOptions
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.PortableDocFormat
                        .DestinationOptions = CrDiskFileDestinationOptions
                        .FormatOptions = CrFormatTypeOptions
                    End With

                    cr.Export(CrExportOptions)

                    conn.Close()

                    Me.Cursor = System.Windows.Forms.Cursors.Default

                    cr.Dispose()

                    inr = inr + 1
                    PbarPdf.Value = inr
                Catch ex As Exception
                    PbarPdf.Value = 0
                    PbarPdf.Visible = False
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    getErrorMsg()
                    Exit Function
                End Try

            Next

            PbarPdf.Value = 0
            PbarPdf.Visible = False

            Return True

        Catch ex As Exception
            ' Errors outside the per-file export, including a missing signatory row, return False
            ' without a message.
            PbarPdf.Value = 0
            PbarPdf.Visible = False
            Return False
        End Try
    End Function

End Class

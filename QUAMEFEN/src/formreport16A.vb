' Builds a Form 16A or Form 27D certificate report when the window loads, and the new-format
' checkbox on frmAuthorisedReportInfo picks one of two paths. The older path fetches deductee rows
' through clsForm16A, picks a Crystal report file by form code and financial year, and sets the
' series text. It then either exports a PDF and hands off to the digital-signature dialogs, or
' shows the report in the CRV16A viewer. The new-format path fills a temporary table from Form16A
' and frmAuthorisedReportInfo and binds a different report. Both paths read those open forms
' directly, so those forms must hold their values before this one loads.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Public Class formreport16A

    ''' <summary>
    ''' Used only by the older path; the new-format path creates its own clsForm16A instance.
    ''' </summary>
    Private rp As New clsForm16A
    Private D_OrgCode As String = ""
    ''' <summary>
    ''' Overwritten for each distinct deductee in the signature path, so after that loop these hold
    ''' the last row's name and PAN, which then name the exported PDF.
    ''' </summary>
    Public empPan As String
    Public empName As String
    Private Sub formreport16A_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ChangeBackGroundImage(Me)
        Try
            Dim clsSec As New Section
            ' An unchecked box selects the older path; a checked box runs the Else branch near the
            ' end.
            If frmAuthorisedReportInfo.chknewformat.Checked = False Then
                Dim rdsAnnexure2 As New DataSet
                Dim rCryAnnexure2 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                Dim tblAnnex As New DataTable
                Dim tblMain As New DataTable
                Dim Report12APath As String
                D_OrgCode = My.Settings.gCurrentOrgID.ToString()

                tblAnnex = rp.get16Adata(gCurrentFinyear)

                rdsAnnexure2.Tables.Add(tblAnnex)
                ' Writes the dataset's schema to the XML folder under the startup path on every
                ' load, replacing any file already there.
                rdsAnnexure2.WriteXmlSchema(Application.StartupPath & "\XML\Formrpt16A.xml")
                ' Option Compare Text makes this comparison case-insensitive, so "27d" also takes
                ' the 27D branch.
                If gCurrentFormCode = "27D" Then
                    If gCurrentFinyear > 2009 Then
                        ' The year decides the file: 2014 gives the 2013 layout, 2011 gives the
                        ' plain new layout, and 2009 falls to the old layout in the Else branch.
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                Report12APath = Application.StartupPath & "\Reports\Newfrm27Drpt2013.rpt"
                            Case Else
                                Report12APath = Application.StartupPath & "\Reports\Newfrm27Drpt.rpt"
                        End Select
                    Else
                        Report12APath = Application.StartupPath & "\Reports\form27Drptold.rpt"
                    End If
                Else
                    If gCurrentFinyear > 2009 Then
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                Report12APath = Application.StartupPath & "\Reports\newfrm16Arptsingle2013.rpt"
                            Case Else
                                Report12APath = Application.StartupPath & "\Reports\newfrm16Arptsingle.rpt"
                        End Select
                    Else
                        Report12APath = Application.StartupPath & "\Reports\form16Arptold.rpt"
                    End If
                   
                End If
                ' The thrown exception is caught by the outer handler, which reports it through
                ' getErrorMsg.
                If System.IO.File.Exists(Report12APath) = False Then
                    Throw New Exception("Report File does not exist")
                End If
                rCryAnnexure2.Load(Report12APath)
                Dim tblSeries As New DataTable("TblSeries")
                Dim America As String = String.Empty
                tblSeries = rp.getSeries16A(D_OrgCode, Form16A.Comboseries.Text)
                If tblSeries.Rows.Count > 0 Then
                    ' Integer.Parse throws if Printed16A is empty or not numeric; the outer
                    ' handler catches it.
                    Dim sr As Integer = Integer.Parse(tblSeries.Rows(0).Item("Printed16A").ToString())
                    ' Each pass assigns the same value, so the result does not depend on the row
                    ' count. Series "AB" with counter 7 gives "AB 0007", and 123 gives "AB
                    ' 000123", because the three zeros are fixed text, not padding. With no series
                    ' row, America stays empty.
                    For i As Integer = 0 To tblAnnex.Rows.Count - 1
                        America = tblSeries.Rows(0).Item("Series16A").ToString()
                        America = America & " 000" & sr
                    Next
                End If
                ' The formula field is named "nseries" for years after 2009 and "series"
                ' otherwise. The single quotes make the value a Crystal string literal.
                If gCurrentFinyear > 2009 Then
                    rCryAnnexure2.DataDefinition.FormulaFields("nseries").Text = "'" & America & "'"
                Else
                    rCryAnnexure2.DataDefinition.FormulaFields("series").Text = "'" & America & "'"
                End If

                ' Yes leads to PDF export and signing, and the form closes at the end of that
                ' branch; No shows the report in the viewer.
                If MsgBox("Do you want to add Digital Signature ....", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, sProdName) = MsgBoxResult.Yes Then
                    ' Reset here so the signature dialog can set it, and the check after that
                    ' dialog reads it.
                    sDGCancel = False
                    EMPList = New List(Of String)
                    ' Both working folders are deleted recursively and recreated below, so no
                    ' files from an earlier run remain.
                    If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\DgSign") Then
                        Directory.Delete(My.Application.Info.DirectoryPath & "\DgSign", True)
                    End If

                    If My.Computer.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath & "\DgSign1") Then
                        Directory.Delete(My.Application.Info.DirectoryPath & "\DgSign1", True)
                    End If
                    Dim sResultPath As String = Application.StartupPath

                    CreateDir(sResultPath & "\DgSign")
                    CreateDir(sResultPath & "\DgSign1")
                    Dim dtEmp As DataTable
                    ' ToTable with True keeps distinct name and PAN pairs, so a deductee with
                    ' several rows yields one list entry.
                    dtEmp = rdsAnnexure2.Tables(0).DefaultView.ToTable(True, "namedeductee", "pan_deductee")
                    For Each dr As DataRow In dtEmp.Rows
                        empName = dr("namedeductee")
                        empPan = dr("pan_deductee")
                        ' Each entry has the form name_PAN.
                        EMPList.Add(String.Format("{0}", empName & "_" & empPan))
                    Next
                    ' A fresh ReportDocument is loaded here, so formula values set on the earlier
                    ' instance do not carry over, and the series is set again on it.
                    rCryAnnexure2.Dispose()
                    rCryAnnexure2 = New ReportDocument
                    rCryAnnexure2.Load(Report12APath)
                    If gCurrentFinyear > 2009 Then
                        rCryAnnexure2.DataDefinition.FormulaFields("nseries").Text = "'" & America & "'"
                    Else
                        rCryAnnexure2.DataDefinition.FormulaFields("series").Text = "'" & America & "'"
                    End If
                    ' In this path the data source is set before setReportConnection, and the
                    ' report is refreshed after it.
                    rCryAnnexure2.SetDataSource(rdsAnnexure2)
                    rCryAnnexure2 = setReportConnection(rCryAnnexure2)
                    rCryAnnexure2.Refresh()
                    Try
                        Me.Cursor = Cursors.WaitCursor
                        Dim sEmpFilePdf As String
                        ' Only the name is passed through RemoveSpecialCharactersFile; the PAN is
                        ' used as it is.
                        sEmpFilePdf = Application.StartupPath & "\DgSign1\" & RemoveSpecialCharactersFile(empName) & "_" & empPan & ".pdf"
                        If System.IO.File.Exists(sEmpFilePdf) Then
                            File.Delete(sEmpFilePdf)
                        End If
                        ' The report is exported to disk as PDF at sEmpFilePdf with default PDF
                        ' format options.
                        Dim options As New CrystalDecisions.Shared.DiskFileDestinationOptions()
                        Dim formatOptions As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                        options.DiskFileName = sEmpFilePdf
                        With rCryAnnexure2.ExportOptions
                            .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                            .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                            .DestinationOptions = options
                            .FormatOptions = formatOptions
                        End With
                        rCryAnnexure2.Export()

                        ' The shared connection is closed once the export finishes, and also in
                        ' the Catch below.
                        conn.Close()
                        Me.Cursor = Cursors.Default
                        rCryAnnexure2.Dispose()

                    Catch ex As Exception
                        Me.Cursor = Cursors.Default
                        ' A failed export leaves the Load handler here, so neither signature
                        ' dialog opens.
                        getErrorMsg()
                        rCryAnnexure2.Dispose()
                        conn.Close()
                        Exit Sub
                    Finally
                    End Try

                    ' The caption given in sDG12BA_16 tells the signature dialog which report it
                    ' is signing.
                    Dim f As New frmDigitalSignature
                    If gCurrentFormCode = "27D" Then
                        f.sDG12BA_16 = "Report 27D"
                    Else
                        f.sDG12BA_16 = "Report 16A"
                    End If
                    f.BringToFront()
                    f.ShowDialog(Me)
                    f = Nothing
                    ' If the flag is still False after the dialog, this form closes; only when the
                    ' dialog sets it True does the print-all dialog open.
                    If sDGCancel = False Then
                        Me.Close()
                        Exit Sub
                    End If
                    ' A global read by the print-all form, set before that form is created.
                    SSelectAll = "For All Employees"
                    Dim frm As New frmPrimtAllDG
                    If gCurrentFormCode = "27D" Then
                        frm.Text = "Report 27D"
                        frm.sReport12BA_16 = "Report 27D"
                    Else
                        frm.Text = "Report 16A"
                        frm.sReport12BA_16 = "Report 16A"
                    End If
                    frm.BringToFront()
                    frm.ShowDialog()
                    frm = Nothing

                    Me.Close()
                    Exit Sub

                Else
                    ' The viewer is sized to the window, 25 pixels from the top and 100 pixels
                    ' shorter than the form.
                    With CRV16A
                        .Top = 25
                        .Height = Me.Height - 100
                        .Width = Me.Width - 10
                        If gCurrentFormCode = "27D" Then
                            Me.Text = "Report 27D"
                        Else
                            Me.Text = "Report 16A"
                        End If
                        If gCurrentFinyear > 2009 Then
                            ' Single quotes in the org ID are doubled inside the SQL literal. The
                            ' returned orgtype goes into the formula without added quotes, unlike
                            ' the series text.
                            Dim corgtype As String = System.Convert.ToString(ClsDLDataManager.GetScalarValue("select orgtype from organizationmaster where orgid = '" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "'"))
                            rCryAnnexure2.DataDefinition.FormulaFields("OrgType").Text = corgtype
                            ' The "Summary" subreport gets the current quarter as its
                            ' CurrentQuarter formula.
                            rCryAnnexure2.Subreports("Summary").DataDefinition.FormulaFields("CurrentQuarter").Text = System.Convert.ToString(gCurrentQuarter)
                        End If
                        rCryAnnexure2.SetDataSource(rdsAnnexure2)
                        rCryAnnexure2.Refresh()
                        ' Here the connection is set after Refresh, the reverse of the signature
                        ' path.
                        rCryAnnexure2 = setReportConnection(rCryAnnexure2)
                        .ReportSource = rCryAnnexure2
                        .Refresh()
                    End With
                   
                End If
            Else
                Dim objfm16A As New clsForm16A
                Dim rptPath As String
                Dim Series16A As String = ""
                Dim rCryform16A As New ReportDocument
                D_OrgCode = My.Settings.gCurrentOrgID
                ' The temporary table must exist before FillTemp_16A fills it below.
                Call objfm16A.createtemp_16A()
                ' "None" means no series, so Series16A stays empty and the stored counter is left
                ' unchanged.
                If Form16A.Comboseries.Text <> "None" Then
                    ' The stored counter is the number printed now, the value Form16A's print
                    ' button has already stored. Txtsr1 set to 7 saves 7 and prints "S 0007". CInt
                    ' throws on non-numeric text.
                    Call objfm16A.UpdateSeries16A(CInt(Form16A.Txtsr1.Text), D_OrgCode, Form16A.Comboseries.Text)
                    Series16A = Form16A.Comboseries.Text & " " & "000" & CInt(Form16A.Txtsr1.Text)
                End If
                ' The authorised person is read from the first cell of the grid's current row, and
                ' this throws if no row is current. Mid takes the first four characters of the
                ' year, so 2013 is passed as 2013.
                Call objfm16A.FillTemp_16A(D_OrgCode, frmAuthorisedReportInfo.dgvAuthorised.CurrentRow.Cells(0).Value.ToString(), My.Settings.G_DeducteeID, CInt(Mid(gCurrentFinyear, 1, 4)), "0", clsSec.getValueFormCode(Form16A.Combosection.Text), gCurrentFormCode, "", 0.0, Series16A, "", "")
                With CRV16A
                    .Top = 25
                    .Height = Me.Height - 100
                    .Width = Me.Width - 10
                    ' Any FormType other than "16A" loads the 27D report.
                    If frmAuthorisedReportInfo.FormType = "16A" Then
                        rptPath = Application.StartupPath & "/Reports/form16Arpt.rpt"
                        Me.Text = "Report 16A"

                    Else
                        rptPath = Application.StartupPath & "/Reports/form27DArpt.rpt"
                        Me.Text = "Report 27D"

                    End If

                    ' Unlike the older path, a missing file shows a message and leaves the handler
                    ' without an exception.
                    If System.IO.File.Exists(rptPath) = False Then
                        ShowMessage("Report File not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                    rCryform16A.Load(rptPath)
                    ' Each single quote in the entered text is doubled before the text is wrapped
                    ' in quotes, and the same is done for date, type and certificate number.
                    rCryform16A.DataDefinition.FormulaFields("place").Text = "'" & Replace(frmAuthorisedReportInfo.txt24QPlace.Text, "'", "''") & "'"
                    rCryform16A.DataDefinition.FormulaFields("date").Text = "'" & Replace(frmAuthorisedReportInfo.txt24QDate.Text, "'", "''") & "'"
                    rCryform16A.DataDefinition.FormulaFields("type").Text = "'" & Replace(frmAuthorisedReportInfo.cmbType.Text, "'", "''") & "'"
                    rCryform16A.DataDefinition.FormulaFields("certificateNo").Text = "'" & Replace(frmAuthorisedReportInfo.txtamedmend.Text, "'", "''") & "'"
                    rCryform16A = setReportConnection(rCryform16A)
                    .ReportSource = rCryform16A
                    .Refresh()
                End With
            End If
        Catch ex As Exception
            ' Catches every failure not handled by the inner export Catch, including a missing
            ' report file in the older path.
            getErrorMsg()
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' WS_EX_COMPOSITED is added to the window's extended style after InitializeComponent, which
    ''' keeps the other style bits already set.
    ''' </summary>
    Sub New()

        InitializeComponent()
        Dim param As Integer
        param = QUAMEFEN.NativeWinAPI.GetWindowLong(Me.Handle, QUAMEFEN.NativeWinAPI.GWL_EXSTYLE)
        param = param Or NativeWinAPI.WS_EX_COMPOSITED
        QUAMEFEN.NativeWinAPI.SetWindowLong(Me.Handle, QUAMEFEN.NativeWinAPI.GWL_EXSTYLE, param)

        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Invalidating once the window is visible forces a full repaint of the form and viewer.
    ''' </summary>
    Private Sub formreport16A_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        Me.Invalidate()
    End Sub
End Class

' Routes menu and tree-view clicks on the main form to report screens, help content and external
' web pages. Most screens are hosted inside PnlMain as child forms, after ClosePrvForms runs,
' while Crystal reports open in a modal viewer form. IfProcessNotDone is a busy flag shared by the
' tree-view handlers: it is set before work starts and cleared afterwards, so a click that arrives
' during that work is ignored. UpdateEmployeeMaster rebuilds the EmployeeMaster table for the
' current organisation from DeducteeMaster, and the report tree runs it before any report. Web
' links check IsConnectionAvailable first and show a message instead of launching when it returns
' False.
Option Compare Text
Imports System.Windows.Forms.DataFormats
Imports DataAccessLayer
Imports TelerikData
Imports System.IO
Imports System.Web.UI.Page
Imports System.Data.SqlClient
Imports Telerik.Data
Imports Telerik.WinControls.UI


Imports Telerik.WinControls

Partial Public Class FrmRegular
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Hosts the 15G/15H transaction editor in the panel. It first scans the panel's hosted
    ''' RadForms for one named FrmDeducteeMaster, and if one is found the method returns with
    ''' nothing changed.
    ''' </summary>
    Private Sub OpenDeducteeTransaction15GH(Optional ByVal FormName As String = "")
        If (PnlMain.Controls.Count > 0) Then
            Dim IfformOpen As Boolean = False
            For Each frmpnl As Control In Me.PnlMain.Controls
                If TypeOf frmpnl Is Telerik.WinControls.UI.RadForm Then
                    Dim panel_form As Telerik.WinControls.UI.RadForm = frmpnl
                    If panel_form.Name = "FrmDeducteeMaster" Then
                        IfformOpen = True
                        Exit For

                    End If
                End If

            Next
            If (IfformOpen = True) Then
                Exit Sub
            End If
        End If
        ' ClosePrvForms runs before hosting, as in every other panel-hosting method in this file.
        ClosePrvForms("")
        ' A form must stop being top-level before it can go into another control's Controls
        ' collection; WinForms throws an ArgumentException otherwise.
        FrmEditTransaction15GH.TopLevel = False
        PnlMain.Controls.Add(FrmEditTransaction15GH)
        ' FrmEditTransaction15GH is a default instance that is reused across calls. Each branch
        ' therefore sets all three toolstrip items, so a revised session cannot leave them hidden
        ' in a later normal session.
        If (IsRevised15GH = True) Then
            FrmEditTransaction15GH.TlsDeleteDed.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            FrmEditTransaction15GH.TlsDrpDownImport.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            FrmEditTransaction15GH.TlsDrpDownExport.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Else
            FrmEditTransaction15GH.TlsDeleteDed.Visibility = Telerik.WinControls.ElementVisibility.Visible
            FrmEditTransaction15GH.TlsDrpDownImport.Visibility = Telerik.WinControls.ElementVisibility.Visible
            FrmEditTransaction15GH.TlsDrpDownExport.Visibility = Telerik.WinControls.ElementVisibility.Visible
        End If

        FrmEditTransaction15GH.Dock = DockStyle.Fill
        FrmEditTransaction15GH.BringToFront()
        ' FormName is assigned on every call, so the default "" overwrites any name left on the
        ' reused instance by an earlier call.
        FrmEditTransaction15GH.FormName = FormName
        FrmEditTransaction15GH.Show()
        Me.Text = sProdName & "-" & gCurrentOrgName & " - Payee / Deductee Income Details"
    End Sub
    ''' <summary>
    ''' Only the node named NodeData does anything; clicks on any other node fall through the Select
    ''' Case with no effect.
    ''' </summary>
    Private Sub RadTreeView2_NodeMouseClick(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles RadTreeView2.NodeMouseClick
        Dim nodename As String
        nodename = e.Node.Name.ToString()

        Select Case (nodename)
            Case "NodeData"
                OpenDeductee("")
        End Select
    End Sub
    Private Sub RadMenuItem39_Click(sender As Object, e As EventArgs) Handles RadMenuItem39.Click
        OpenDeductee("")
    End Sub
    ''' <summary>
    ''' The busy flag is checked and set before the Select Case. The Finally block clears it even
    ''' when Helpfile or OpenHelpLink throws, so later clicks are not blocked.
    ''' </summary>
    Private Sub RadTreeView11_NodeMouseClick(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles RadTreeView11.NodeMouseClick
        If IfProcessNotDone = False Then
            IfProcessNotDone = True
            Try
                Select Case e.Node.Name
                    Case "NodeManual"
                        Helpfile()
                    Case "NodeRatesChart" 'Rate Charts
                        OpenHelpLink("https://traces.tdscpc.gov.in/thingsToKnow/ratecharts")
                    Case "NodeCircular" 'Notifications
                        OpenHelpLink("https://traces.tdscpc.gov.in/thingsToKnow/notifications")
                End Select
            Finally
                IfProcessNotDone = False
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Opens a URL in the shell's default handler. UseShellExecute is set explicitly because the
    ''' URL is not an executable path, and a launch with UseShellExecute False would fail. Any
    ''' exception is caught and ignored, so a failed launch shows nothing to the user.
    ''' </summary>
    Private Sub OpenHelpLink(ByVal url As String)
        Try

            If IsConnectionAvailable() Then
                Dim sInfo = New ProcessStartInfo With {
                                                            .FileName = url,
                                                            .UseShellExecute = True
                                                        }
                Process.Start(sInfo)
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Loads Manual.htm from the application directory into FrmHelp's browser, then hosts FrmHelp
    ''' in the panel. ClosePrvForms runs before the file check, so when the file is missing the
    ''' panel is still cleared and only the message appears.
    ''' </summary>
    Private Sub Helpfile()
        ClosePrvForms("")
        Dim strLoc = My.Application.Info.DirectoryPath & "\Manual.htm"
        If IO.File.Exists(strLoc) = True Then
            FrmHelp.WebBrowser1.Navigate(My.Application.Info.DirectoryPath & "\Manual.htm")

            FrmHelp.TopLevel = False
            PnlMain.Controls.Add(FrmHelp)
            FrmHelp.Dock = DockStyle.Fill
            FrmHelp.BringToFront()
            FrmHelp.Show()
        Else
            ShowMessage("Help file not found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Loads Employee.rpt from the Reports folder under the startup path and shows it in a modal
    ''' viewer. A missing file throws an exception here, whereas the PAN report method shows a
    ''' message and returns.
    ''' </summary>
    Private Sub ShowListOfPayee()
        Dim frmrptorganisation1 As New frmrptorganisation
        Dim reportDoc1 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim reportPath As String = ""
        reportPath = System.Windows.Forms.Application.StartupPath & "\Reports\Employee.rpt"
        If Not System.IO.File.Exists(reportPath) Then
            Throw New Exception("Unable to locate report file:" & vbCrLf & reportPath)
        End If
        reportDoc1.Load(reportPath)

        ' The value is wrapped in single quotes so Crystal reads the formula as a string literal.
        ' For example, org id 12 becomes the formula text '12'.
        reportDoc1.DataDefinition.FormulaFields.Item("org_id0").Text = "'" & My.Settings.gCurrentOrgID & "'"
        reportDoc1.Refresh()

        ' setReportConnection returns the document that is then used, so the reassignment must
        ' stay before ReportSource is set.
        reportDoc1 = setReportConnection(reportDoc1)

        frmrptorganisation1.crv1.ReportSource = reportDoc1

        frmrptorganisation1.crv1.ShowRefreshButton = False
        frmrptorganisation1.crv1.ShowGroupTreeButton = True
        frmrptorganisation1.Text = "List of Deductees"
        frmrptorganisation1.WindowState = FormWindowState.Maximized
        ' ShowDialog blocks until the viewer closes, so the form and report document below are
        ' disposed only after the user is done with them.
        frmrptorganisation1.ShowDialog(Me)
        frmrptorganisation1.Dispose()
        reportDoc1.Close()
        reportDoc1.Dispose()

    End Sub
    ''' <summary>
    ''' Rebuilds EmployeeMaster for the current organisation in three statements. The first creates
    ''' the table only if it is absent; SELECT INTO with WHERE 1=2 copies DeducteeMaster's columns
    ''' but matches no rows. The second deletes the organisation's rows. The third copies back that
    ''' organisation's deductees that have no DeducteeActive row for gCurrentFinyear. Example:
    ''' deductees 1, 2 and 3 with only 2 active this year leave 1 and 3 in EmployeeMaster.
    ''' </summary>
    Public Sub UpdateEmployeeMaster()
        ' Single quotes are doubled so the id stays one SQL string literal. For example, O'K
        ' becomes O''K inside the quotes.
        Dim sOrgId As String = Replace(CStr(My.Settings.gCurrentOrgID), "'", "''")
        Dim sSqlCmd As String = "IF NOT EXISTS(SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'EmployeeMaster') " &
                                        "BEGIN " &
                                        "SELECT * INTO EmployeeMaster FROM DeducteeMaster WHERE 1=2 " &
                                        "END"
        ClsDLDataManager.executequery(sSqlCmd, True)
        sSqlCmd = "DELETE FROM EmployeeMaster WHERE OrgId='" & sOrgId & "'"
        ClsDLDataManager.executequery(sSqlCmd, True)
        ' INSERT with SELECT * matches columns by position. It therefore needs EmployeeMaster to
        ' have the same columns in the same order as DeducteeMaster, which the SELECT INTO above
        ' gives when it creates the table. gCurrentFinyear is concatenated without quotes, so it
        ' must render as a value SQL accepts bare.
        sSqlCmd = "INSERT INTO EmployeeMaster SELECT * FROM DeducteeMaster WHERE OrgId='" & sOrgId & "' AND DeducteeID" & _
                    " NOT IN(SELECT DISTINCT DeduteeId FROM DeducteeActive WHERE OrgId='" & sOrgId & "' AND ActiveYear=" & gCurrentFinyear & ")"
        ClsDLDataManager.executequery(sSqlCmd, True)
    End Sub
    ''' <summary>
    ''' UpdateEmployeeMaster runs before the flag is set and before the node is examined. So every
    ''' click on this tree rebuilds the table, including clicks on nodes that open non-report
    ''' screens.
    ''' </summary>
    Private Sub RadTreeView3_NodeMouseClick(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles RadTreeView3.NodeMouseClick
        If IfProcessNotDone = False Then
            UpdateEmployeeMaster()
            IfProcessNotDone = True
            Dim nodename As String
            nodename = e.Node.Name.ToString()
            Select Case (nodename)
                Case "NodeListPayee"
                    ShowListOfPayee()
                Case "NodeIntPan"
                    show_reportListOfPayeeNotIntimatingPAN()
                Case "NodeLetterPan"
                    LetterToPayeePan()
                Case "NodeBlankForm"
                    BlankForms()
                Case "NodeDetTran"
                    DetailsOfTrans()
                Case "NodeDetRep"
                    ShowDetailedReport()
                Case "Node10Rep"
                    ShowFrom10Report()
            End Select

            ' The flag is cleared only when the Select Case completes, because there is no Finally
            ' here, unlike the help tree handler.
            IfProcessNotDone = False
        End If
    End Sub
    ''' <summary>
    ''' A new FrmPivot instance is created on every call, unlike the default instances the other
    ''' hosting methods reuse.
    ''' </summary>
    Private Sub ShowDetailedReport()
        ClosePrvForms("")
        Dim FrmPivot As New FrmPivot
        FrmPivot.TopLevel = False
        PnlMain.Controls.Add(FrmPivot)
        FrmPivot.Dock = DockStyle.Fill
        FrmPivot.BringToFront()
        FrmPivot.Show()
    End Sub
    ''' <summary>
    ''' The menu route rebuilds EmployeeMaster before the payee list, matching the tree route.
    ''' </summary>
    Private Sub RadMenuItem42_Click(sender As Object, e As EventArgs) Handles RadMenuItem42.Click
        UpdateEmployeeMaster()
        ShowListOfPayee()
    End Sub
    ''' <summary>
    ''' Shows the report of the current organisation's payees whose PAN is one of three placeholder
    ''' values. It needs frmpannumber.rpt to exist and a non-empty current org id; otherwise it
    ''' shows a message and returns.
    ''' </summary>
    Private Sub show_reportListOfPayeeNotIntimatingPAN()
        Dim ObjReportDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim frmrptorganisation1 As New frmrptorganisation
        Dim Path As String = System.Windows.Forms.Application.StartupPath & "\Reports\frmpannumber.rpt"
        If Not System.IO.File.Exists(Path) Then
            ShowMessage("Report File Not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        If Len(My.Settings.gCurrentOrgID.ToString) > 0 Then
            ObjReportDoc.Load(Path)
            frmrptorganisation1.crv1.Refresh()
            Dim SelectedOrgId As String = My.Settings.gCurrentOrgID.ToString
            ' The organisation name has its quotes doubled because it is embedded in a
            ' single-quoted Crystal string literal.
            ObjReportDoc.DataDefinition.FormulaFields("branch_name").Text = "'" & gCurrentOrgName.Replace("'", "''") & "'"
            ObjReportDoc = setReportConnection(ObjReportDoc)
            frmrptorganisation1.crv1.ReportSource = ObjReportDoc
            frmrptorganisation1.crv1.DisplayGroupTree = False
            frmrptorganisation1.crv1.ShowGroupTreeButton = False
            ' The selection formula filters EmployeeMaster rows, so the output reflects the table
            ' as last rebuilt by UpdateEmployeeMaster. SelectedOrgId is inserted without doubling
            ' quotes.
            frmrptorganisation1.crv1.SelectionFormula = "{employeemaster.orgID}='" & SelectedOrgId & "' and ({EmployeeMaster.PAN} = 'PANNOTAVBL' or {EmployeeMaster.PAN} = 'PANAPPLIED' or {EmployeeMaster.PAN} = 'PANINVALID')"
            frmrptorganisation1.WindowState = FormWindowState.Maximized

            ' Writes the org id read above back to settings and saves them before the modal viewer
            ' opens.
            My.Settings.gCurrentOrgID = SelectedOrgId
            My.Settings.Save()
            frmrptorganisation1.BringToFront()
            frmrptorganisation1.ShowDialog(Me)
            frmrptorganisation1.Dispose()
            ObjReportDoc.Close()
            ObjReportDoc.Dispose()
        Else
            getMessageBox("No Record Selected to Print")
        End If
    End Sub
    ''' <summary>
    ''' Opens the 10B report dialog modally, passing the current form code as FormType, but only
    ''' when the current org id is non-empty.
    ''' </summary>
    Private Sub ShowFrom10Report()
        ClosePrvForms("")
        If Len(My.Settings.gCurrentOrgID.ToString) > 0 Then
            If Not IsDBNull(My.Settings.gCurrentOrgID.ToString) Then
                frm10BReportInfo.FormType = gCurrentFormCode
                frm10BReportInfo.ShowDialog(Me)
            End If
        End If

    End Sub
    Private Sub RadMenuItem43_Click(sender As Object, e As EventArgs) Handles RadMenuItem43.Click
        ' This menu route opens the PAN report without calling UpdateEmployeeMaster, so it uses
        ' whatever EmployeeMaster currently holds.
        show_reportListOfPayeeNotIntimatingPAN()
    End Sub
    ''' <summary>
    ''' Clears the shared gCurrentFormCode before hosting the letter form. Any later reader, such as
    ''' ShowFrom10Report passing it as FormType, gets Nothing until it is set again.
    ''' </summary>
    Private Sub LetterToPayeePan()
        ClosePrvForms("")
        gCurrentFormCode = Nothing
        frmLetterToPayeePan.TopLevel = False
        PnlMain.Controls.Add(frmLetterToPayeePan)
        frmLetterToPayeePan.Dock = DockStyle.Fill
        frmLetterToPayeePan.BringToFront()
        frmLetterToPayeePan.Show()
    End Sub
    Private Sub RadMenuItem44_Click(sender As Object, e As EventArgs) Handles RadMenuItem44.Click
        LetterToPayeePan()
    End Sub
    Private Sub BlankForms()
        ClosePrvForms("")
        Me.Text = sProdName & "-" & gCurrentOrgName & " -Blank Forms"
        FrmBlankForms.TopLevel = False
        ' FormBorderStyle 0 is None, so the hosted form shows no title bar or border inside the
        ' panel.
        FrmBlankForms.FormBorderStyle = 0
        PnlMain.Controls.Add(FrmBlankForms)
        FrmBlankForms.Dock = DockStyle.Fill
        FrmBlankForms.BringToFront()
        FrmBlankForms.Show()
    End Sub
    Private Sub RadMenuItem45_Click(sender As Object, e As EventArgs) Handles RadMenuItem45.Click
        BlankForms()
    End Sub
    Private Sub DetailsOfTrans()
        ClosePrvForms("")
        ' Same hosting order as BlankForms: the form is made non-top-level and borderless before
        ' it is added, then docked and shown.
        frmEntryTaxReport.TopLevel = False
        frmEntryTaxReport.FormBorderStyle = 0
        PnlMain.Controls.Add(frmEntryTaxReport)
        frmEntryTaxReport.Dock = DockStyle.Fill
        frmEntryTaxReport.BringToFront()
        frmEntryTaxReport.Show()
    End Sub
    Private Sub RadMenuItem46_Click(sender As Object, e As EventArgs) Handles RadMenuItem46.Click
        DetailsOfTrans()
    End Sub

#Region "Other tools"
    Private Sub RadMenuItem70_Click(sender As Object, e As EventArgs) Handles RadMenuItem70.Click
        ' These two items differ only in the index passed to GetOtherTools.
        GetOtherTools(0)
    End Sub
    Private Sub RadMenuItem71_Click(sender As Object, e As EventArgs) Handles RadMenuItem71.Click
        GetOtherTools(1)
    End Sub
#End Region
    ''' <summary>Help > Register (shown in demo mode): the product registration, user details then key.</summary>
    Private Sub MnuRegister_Click(sender As Object, e As EventArgs) Handles MnuRegister.Click
        CryptoCls.DoRegistration()
    End Sub
    Private Sub RadMenuItem49_Click(sender As Object, e As EventArgs) Handles RadMenuItem49.Click
        Helpfile()
    End Sub
    ''' <summary>
    ''' Passes the URL straight to Process.Start(String). This opens the default browser only where
    ''' that overload uses the shell by default, as it does on .NET Framework; OpenHelpLink sets
    ''' UseShellExecute explicitly instead. A failure shows getErrorMsg and is logged through
    ''' Clslogger.
    ''' </summary>
    Private Sub RadMenuItem50_Click(sender As Object, e As EventArgs) Handles RadMenuItem50.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://tin.tin.nsdl.com/pan/servlet/AOSearch")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Call Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same connection check, launch and error handling as the handler above, with a different
    ''' page.
    ''' </summary>
    Private Sub RadMenuItem51_Click(sender As Object, e As EventArgs) Handles RadMenuItem51.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://tin.tin.nsdl.com/tan/servlet/TanAOSearch")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Call Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub RadMenuItem52_Click(sender As Object, e As EventArgs) Handles RadMenuItem52.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://www.rbi.org.in/Scripts/bs_viewcontent.aspx?Id=2009")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Call Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The Exit Sub in the offline branch changes nothing, because the method ends right after the
    ''' Try block anyway.
    ''' </summary>
    Private Sub RadMenuItem53_Click(sender As Object, e As EventArgs) Handles RadMenuItem53.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://www.protean-tinpan.com/tin-pan-center.html")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Call Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub RadMenuItem54_Click(sender As Object, e As EventArgs) Handles RadMenuItem54.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://eportal.incometax.gov.in/iec/foservices/#/pre-login/verifyYourPAN")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Call Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub RadMenuItem55_Click(sender As Object, e As EventArgs) Handles RadMenuItem55.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://stdcodes.bharatiyamobile.com/")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Call Clslogger.LogInfo(ex)
        End Try

    End Sub

    Private Sub RadMenuItem56_Click(sender As Object, e As EventArgs) Handles RadMenuItem56.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://bankifsccode.com/")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
            Call Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' From this handler onwards, a launch failure only calls getErrorMsg; the exception is not
    ''' passed to Clslogger.LogInfo as it is in the handlers above.
    ''' </summary>
    Private Sub RadMenuItem57_Click(sender As Object, e As EventArgs) Handles RadMenuItem57.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://eportal.incometax.gov.in/iec/foservices/#/download-csi-file/tan-user-details")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Private Sub RadMenuItem58_Click(sender As Object, e As EventArgs) Handles RadMenuItem58.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://www.tdscpc.gov.in/app/ded/download16.xhtml")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the handler above: the link opens only when IsConnectionAvailable returns
    ''' True, and the offline message is shown otherwise.
    ''' </summary>
    Private Sub RadMenuItem59_Click(sender As Object, e As EventArgs) Handles RadMenuItem59.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://www.tdscpc.gov.in/app/ded/download16a.xhtml")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Private Sub RadMenuItem60_Click(sender As Object, e As EventArgs) Handles RadMenuItem60.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://www.tdscpc.gov.in/en/pdf-generator.html")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Errors thrown by Process.Start, such as having no registered browser, reach the Catch and
    ''' show the generic getErrorMsg.
    ''' </summary>
    Private Sub RadMenuItem61_Click(sender As Object, e As EventArgs) Handles RadMenuItem61.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://www.tdscpc.gov.in/app/ded/tdstcscredit.xhtml")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Private Sub RadMenuItem62_Click(sender As Object, e As EventArgs) Handles RadMenuItem62.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://eportal.incometax.gov.in/iec/foservices/#/pre-login/knowYourAO")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' The offline branch never calls Process.Start, so the Catch handles only failures from the
    ''' connection check or from the launch itself.
    ''' </summary>
    Private Sub RadMenuItem63_Click(sender As Object, e As EventArgs) Handles RadMenuItem63.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://www.valrelix.com/tools/income-tax-calculator-2025")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' This is the last link handler; it uses the same offline message and unlogged error handling
    ''' as the other handlers from RadMenuItem57 onwards.
    ''' </summary>
    Private Sub RadMenuItem64_Click(sender As Object, e As EventArgs) Handles RadMenuItem64.Click
        Try
            If IsConnectionAvailable() Then
                Process.Start("https://tin.tin.nsdl.com/tan/form49B.html")
            Else
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

End Class

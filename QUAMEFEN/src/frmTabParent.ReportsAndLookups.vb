' Hosts child forms inside pnlMain, opens lookup web pages in the default browser, filters the
' organization grid and runs a one-time backfill of deductee names and types. The report and
' salary menu handlers first close any open challan form and clear pnlMain, then set shared
' globals such as gCurrentFormCode, SectionSelectedONForm16A and
' frmAnnualQuarterReturns.SelectedCode before the form is embedded. Embedded report forms are
' recorded by name in SCurrentFormList, and a repeat click does not add them twice. Every web-link
' handler checks IsConnectionAvailable first and returns after a message when it fails. Option
' Compare Text makes the string comparisons in this file case-insensitive.
Option Compare Text
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports Telerik.WinControls
Imports DataAccessLayer

Partial Public Class frmTabParent

    Inherits System.Windows.Forms.Form
#Region "Variable Declaration"
#End Region

    ''' <summary>
    ''' Opens frmAnnualQuarterReturns in report mode for code 27Q. The form code, title and section
    ''' filter are set before the form is shown, so the form finds them already in place. The
    ''' section filter keeps its own single quotes, as in '27Q'.
    ''' </summary>
    Private Sub Report16AToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles Report16AToolStripMenuItem1.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        frmAnnualQuarterReturns.SelectedCode = "27Q"
        SectionSelectedONForm16A = "'27Q'"
        gCurrentFormCode = "16A"
        Me.Text = sProdName & "-" & gCurrentOrgName & " -Report Form No 16-A"
        ' A True result from IsActiveOrganizationExists shows the message and stops. Because
        ' pnlMain was already cleared above, the panel is left empty. Only a False result goes on
        ' to embed the form.
        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("There were no organization available for filing", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' The default instance loses its border and is pinned at the top-left corner. Dock Fill,
        ' set after it is added to pnlMain, makes it follow the panel's size.
        frmAnnualQuarterReturns.MdiParent = Me
        frmAnnualQuarterReturns.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frmAnnualQuarterReturns.Top = 0
        frmAnnualQuarterReturns.Left = 0
        frmAnnualQuarterReturns.BringToFront()
        Me.pnlMain.Controls.Add(frmAnnualQuarterReturns)
        frmAnnualQuarterReturns.Dock = DockStyle.Fill
        frmAnnualQuarterReturns.Show()
        ' closeOtherForm is given this form's name. The ContainsKey guard keeps a second click on
        ' the same menu item from adding the name to SCurrentFormList again.
        closeOtherForm(frmAnnualQuarterReturns.Name)
        If Not SCurrentFormList.ContainsKey(frmAnnualQuarterReturns.Name) Then SCurrentFormList.Add(frmAnnualQuarterReturns.Name, frmAnnualQuarterReturns)

    End Sub ''''27EQ
    ''' <summary>
    ''' Follows the same steps as the 27Q report handler. Here SelectedCode and gCurrentFormCode are
    ''' both 27D, while the quoted section filter is '27EQ'.
    ''' </summary>
    Private Sub Report16AToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles Report16AToolStripMenuItem2.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        SectionSelectedONForm16A = "'27EQ'"
        frmAnnualQuarterReturns.SelectedCode = "27D"
        gCurrentFormCode = "27D"
        Me.Text = sProdName & "-" & gCurrentOrgName & " -Report Form No 27D"
        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("There were no organization available for filing", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        frmAnnualQuarterReturns.MdiParent = Me
        frmAnnualQuarterReturns.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frmAnnualQuarterReturns.Top = 0
        frmAnnualQuarterReturns.Left = 0
        frmAnnualQuarterReturns.BringToFront()
        Me.pnlMain.Controls.Add(frmAnnualQuarterReturns)
        frmAnnualQuarterReturns.Dock = DockStyle.Fill
        frmAnnualQuarterReturns.Show()
        closeOtherForm(frmAnnualQuarterReturns.Name)
        If Not SCurrentFormList.ContainsKey(frmAnnualQuarterReturns.Name) Then SCurrentFormList.Add(frmAnnualQuarterReturns.Name, frmAnnualQuarterReturns)

    End Sub

    ''' <summary>
    ''' One handler serves ten top-level menu items. Hovering turns an item's text black, and the
    ''' MouseLeave handler below turns it back to white.
    ''' </summary>
    Private Sub OrganizationToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles OrganizationToolStripMenuItem.MouseEnter, Form24QToolStripMenuItem.MouseEnter, Form26QToolStripMenuItem.MouseEnter, Form27QToolStripMenuItem.MouseEnter, Form27EQToolStripMenuItem.MouseEnter, GenerateETDSeTCSFileToolStripMenuItem.MouseEnter, DataBankToolStripMenuItem.MouseEnter, HelpToolStripMenuItem.MouseEnter, ExitToolStripMenuItem.MouseEnter, ToolStripMenuItem1.MouseEnter
        OnMEnter(sender)
    End Sub

    Private Sub OrganizationToolStripMenuItem_MouseLeave(sender As Object, e As EventArgs) Handles OrganizationToolStripMenuItem.MouseLeave, Form24QToolStripMenuItem.MouseLeave, Form26QToolStripMenuItem.MouseLeave, Form27QToolStripMenuItem.MouseLeave, Form27EQToolStripMenuItem.MouseLeave, GenerateETDSeTCSFileToolStripMenuItem.MouseLeave, DataBankToolStripMenuItem.MouseLeave, HelpToolStripMenuItem.MouseLeave, ExitToolStripMenuItem.MouseLeave, ToolStripMenuItem1.MouseLeave
        OnMLeave(sender)
    End Sub

    ''' <summary>
    ''' sender is typed Object, so ForeColor is resolved by late binding at run time against
    ''' whatever control raised the event.
    ''' </summary>
    Private Sub OnMEnter(sender As Object)
        sender.ForeColor = Color.Black
    End Sub

    Private Sub OnMLeave(sender As Object)
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Acts only when btnClick is 3, in which case it calls GETstatusinfo.
    ''' </summary>
    Private Sub LinkLabel6_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        If btnClick = 3 Then
            GETstatusinfo()
        ElseIf btnClick = 4 Then
        End If
    End Sub
    ''' <summary>
    ''' When btnClick is 3, hands a fixed about-us address to Process.Start, which opens it through
    ''' the shell in the default browser. Any exception is shown through getErrorMsg and logged
    ''' through Clslogger.
    ''' </summary>
    Private Sub LinkLabel9_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel9.LinkClicked
        If btnClick = 3 Then
            Try
                If Not IsConnectionAvailable() Then
                    ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                System.Diagnostics.Process.Start("https://www.valrelix.com/aboutus")
            Catch ex As Exception
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Empties pnlMain before calling Helpfile. Helpfile clears the panel again only when the
    ''' manual is found.
    ''' </summary>
    Private Sub btnSecondMenuHelp_Click(sender As Object, e As EventArgs) Handles btnSecondMenuHelp.Click
        pnlMain.Controls.Clear()
        Helpfile()
        If CheckLeftPanelCompletion = True Then

        End If

    End Sub

    ''' <summary>
    ''' Keyboard focus hand-off: while btnClick is 2, leaving LinkLabel4 moves focus to btnHelp.
    ''' </summary>
    Private Sub LinkLabel4_LostFocus(sender As Object, e As EventArgs) Handles LinkLabel4.LostFocus
        If btnClick = 2 Then
            btnHelp.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Leaving btnLiveUpdate sends focus to btnImportManagement unconditionally, whatever control
    ''' the tab order would pick next.
    ''' </summary>
    Private Sub btnLiveUpdate_LostFocus(sender As Object, e As EventArgs) Handles btnLiveUpdate.LostFocus
        btnImportManagement.Focus()
    End Sub
    ''' <summary>
    ''' Shows Manual.htm inside FrmHelp's WebBrowser, embedded in pnlMain. TopLevel is set to False
    ''' before the form is added, because a top-level form cannot be placed in another control's
    ''' Controls collection. DgvOrg is hidden so the help view gets the whole panel.
    ''' </summary>
    Private Sub Helpfile()
        ' The path is built from the folder of the running application, so the manual has to sit
        ' beside the executable.
        Dim FILE_NAME As String = My.Application.Info.DirectoryPath + "\Manual.htm"
        If File.Exists(FILE_NAME) = True Then
            FrmHelp.WebBrowser1.Navigate(My.Application.Info.DirectoryPath + "\Manual.htm")
            pnlMain.Controls.Clear()
            pnlMain.Visible = True
            pnlMain.Dock = DockStyle.Fill
            DgvOrg.Visible = False
            FrmHelp.TopLevel = False
            FrmHelp.Parent = Me
            pnlMain.Controls.Add(FrmHelp)
            FrmHelp.Dock = DockStyle.Fill
            FrmHelp.Show()
            FrmHelp.BringToFront()
        Else
            ' No other location is tried. The user only gets a message, and pnlMain keeps whatever
            ' the caller left in it.
            ShowMessage("Help file not found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    Private Sub frmTabParent_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        If Me.Height = 0 Then ShowMessage(Me.Height, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

#Region "Menu Strip"
    ''' <summary>
    ''' Opens the salary editor for reporting. After OpenEditSalary, the edit, delete, search and
    ''' two of the drop-down tool items are hidden, while ToolStripDropDownButton1 and the
    ''' acknowledgment button are made visible.
    ''' </summary>
    Private Sub SalaryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalaryToolStripMenuItem.Click
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        OpenEditSalary()
        FrmEditSalary.ToolStripButton3.VisibleInStrip = False
        FrmEditSalary.TlsEditChln.VisibleInStrip = False
        FrmEditSalary.TlsDeleteChallan.VisibleInStrip = False
        FrmEditSalary.ToolStripButton2.VisibleInStrip = False
        FrmEditSalary.ToolStripLabel3.VisibleInStrip = False
        FrmEditSalary.TlsSearchType.VisibleInStrip = False
        FrmEditSalary.TlsSearch.VisibleInStrip = False
        FrmEditSalary.TlsGo.VisibleInStrip = False
        FrmEditSalary.ToolStripDropDownButton2.VisibleInStrip = False
        FrmEditSalary.ToolStripDropDownButton3.VisibleInStrip = False
        FrmEditSalary.ToolStripDropDownButton1.VisibleInStrip = True
        FrmEditSalary.tlsBtnAcknowledgment.VisibleInStrip = True
        ' Marks FrmEditSalary as opened from this report path by setting its reportedit field to
        ' "report".
        FrmEditSalary.reportedit = "report"
        Me.Text = sProdName & "-" & gCurrentOrgName & " - SalaryDetails"
    End Sub
#End Region

    ''' <summary>
    ''' Same pattern as LinkLabel9: only when btnClick is 3, and only with a connection, it opens
    ''' the software-updates page.
    ''' </summary>
    Private Sub LinkLabel8_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked
        If btnClick = 3 Then
            Try
                If Not IsConnectionAvailable() Then
                    ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
                System.Diagnostics.Process.Start("https://www.valrelix.com/downloads/software-updates")
            Catch ex As Exception
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Closing this parent window goes through the normal close sequence, the same as the title-bar
    ''' close box.
    ''' </summary>
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Embeds frmShowFeedBack in the same way Helpfile embeds FrmHelp: as a non-top-level child
    ''' docked to fill pnlMain and brought to the front, with DgvOrg hidden.
    ''' </summary>
    Private Sub btnFeedBack_Click(sender As Object, e As EventArgs) Handles btnFeedBack.Click
        pnlMain.Controls.Clear()
        pnlMain.Visible = True
        pnlMain.Dock = DockStyle.Fill
        DgvOrg.Visible = False
        frmShowFeedBack.TopLevel = False
        frmShowFeedBack.Parent = Me
        pnlMain.Controls.Add(frmShowFeedBack)
        frmShowFeedBack.Dock = DockStyle.Fill
        frmShowFeedBack.Show()
        frmShowFeedBack.BringToFront()
    End Sub

    ''' <summary>
    ''' One-time backfill that copies each deductee's type and first name from DeducteeMaster into
    ''' the DDTypeT and DDNameT columns of DeducteeTransactions and DeducteeTransactionsRevised. The
    ''' UpdateFldValues user setting guards it, so after one completed run, later calls return at
    ''' once.
    ''' </summary>
    Public Sub Updatevalueinfield()
        If My.Settings.UpdateFldValues = True Then Exit Sub

        Dim qry As String = ""
        Dim ds As DataTable
        qry = ""
        ' Selects only deductees that have at least one transaction with a null or empty name or a
        ' null type. The Distinct subquery lists each deductee once, so three such transactions
        ' for one deductee still give one row.
        qry = "Select Deducteeid , DeducteeType, FirstName from DeducteeMaster where DeducteeID in (Select Distinct DeducteeID from DeducteeTransactions where ((DDNameT is Null or DDNameT='') or DDTypeT is Null )) "

        ds = ClsDLDataManager.getTable(qry, True, False)
        If ds.Rows.Count > 0 Then
            For i = 0 To ds.Rows.Count - 1
                Dim qry1 As String = ""
                Dim qry2 As String = ""
                ' Columns are read by position in the select list: 0 is Deducteeid, 1 is
                ' DeducteeType and 2 is FirstName. Each single quote is doubled, so a name such as
                ' O'Neil becomes O''Neil inside the SQL literal. The WHERE clause matches every
                ' transaction of that deductee, not only the blank ones, so existing values are
                ' overwritten from the master.
                qry1 = "Update DeducteeTransactions Set DDTypeT='" & Replace(ds.Rows(i).Item(1).ToString, "'", "''") & "' , "
                qry1 &= " DDNameT='" & Replace(ds.Rows(i).Item(2).ToString, "'", "''") & "'"
                qry1 &= " where Deducteeid='" & Replace(ds.Rows(i).Item(0).ToString, "'", "''") & "' "
                ClsDLDataManager.executequery(qry1, True)
                ' The revised table receives the same three values, so both transaction tables
                ' agree for each deductee.
                qry2 = "Update DeducteeTransactionsRevised Set DDTypeT='" & Replace(ds.Rows(i).Item(1).ToString, "'", "''") & "' ,  "
                qry2 &= " DDNameT='" & Replace(ds.Rows(i).Item(2).ToString, "'", "''") & "' "
                qry2 &= " where Deducteeid='" & Replace(ds.Rows(i).Item(0).ToString, "'", "''") & "'"
                ClsDLDataManager.executequery(qry2, True)
            Next
        End If
        ' The flag is saved only after the loop. If an exception leaves the method earlier, the
        ' setting stays False and the backfill runs again on the next call.
        My.Settings.UpdateFldValues = True
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' For an unregistered user, once LoadType is False, picking any entry other than the first
    ''' snaps the selection back to index 0 and shows frmDemo modally. Setting SelectedIndex to 0
    ''' raises this event again, and that nested call takes the Else branch.
    ''' </summary>
    Private Sub CmbFinYear_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbFinYear.SelectedIndexChanged
        If bRegisteredUser = False And CmbFinYear.SelectedIndex <> 0 And LoadType = False Then
            CmbFinYear.SelectedIndex = 0
            ' gCurrentFinyear takes the first four characters of the combo text, so "2023-24"
            ' gives "2023".
            gCurrentFinyear = Mid(CmbFinYear.Text, 1, 4)
            Dim frmDemo As New frmDemo
            frmDemo.ShowDialog()
        Else
            gCurrentFinyear = Mid(CmbFinYear.Text, 1, 4)
        End If
    End Sub

    ''' <summary>
    ''' Clearing LoadType here makes the unregistered-user year check apply to selections made after
    ''' the window first appears.
    ''' </summary>
    Private Sub frmTabParent_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        LoadType = False
    End Sub


    ''' <summary>
    ''' Creates a new registration dialog on each click and shows it modally, blocking this window
    ''' until it closes.
    ''' </summary>
    Private Sub MnuRegNow_Click(sender As Object, e As EventArgs) Handles MnuRegNow.Click
        Dim frmRegister As New frmUserRegistration()
        frmRegister.ShowDialog()
    End Sub
    Private Sub ManualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManualToolStripMenuItem.Click
        Helpfile()
    End Sub


#Region "External Link Click"
    ''' <summary>
    ''' Each lookup item in this region checks for a connection and then passes a fixed web address
    ''' to Process.Start. Failures are shown with getErrorMsg and logged through Clslogger.
    ''' </summary>
    Private Sub PANAOCodesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PANAOCodesToolStripMenuItem.Click
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://tin.tin.nsdl.com/pan/servlet/AOSearch")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub TANAOCodesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TANAOCodesToolStripMenuItem.Click
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://tin.tin.nsdl.com/tan/servlet/TanAOSearch")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub BankBranchesBSRCodesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BankBranchesBSRCodesToolStripMenuItem.Click
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.tin-nsdl.com/bank-center.html")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub ListOfTINFCsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListOfTINFCsToolStripMenuItem.Click
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.tin-nsdl.com/tin-pan-center.php")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub JurisdictionOfAOCodesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JurisdictionOfAOCodesToolStripMenuItem.Click
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' Opens the same PAN verification page as the Know Your PAN Details item further down.
            System.Diagnostics.Process.Start("https://eportal.incometax.gov.in/iec/foservices/#/pre-login/verifyYourPAN")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub MICRIFSCCodesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MICRIFSCCodesToolStripMenuItem.Click
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://bankifsccode.com/")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub STDPincodesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles STDPincodesToolStripMenuItem.Click
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' Opens two pages one after the other. If the first Process.Start throws, the second
            ' is not attempted.
            System.Diagnostics.Process.Start("https://stdcodes.bharatiyamobile.com/")
            System.Diagnostics.Process.Start("https://support.exportersindia.com/stdcodes/")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Filters DgvOrg through filldataGridView, using a SQL condition built from TxtSearch. Text
    ''' that is blank or only spaces reloads the grid with no condition. CmbSearch index 0 matches
    ''' the text anywhere in M.OrgName, while 1 and 2 match PAN or TAN by prefix only; for example,
    ''' "AB" in PAN mode becomes D.PAN LIKE 'AB%'. Single quotes are doubled before the text is
    ''' spliced in. Any other index calls nothing, so the grid stays as it was.
    ''' </summary>
    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        If Len(Trim(TxtSearch.Text)) = 0 Then
            filldataGridView(DgvOrg, "", "", False, "")
            Exit Sub
        End If
        Select Case CmbSearch.SelectedIndex
            Case 0
                filldataGridView(DgvOrg, "", " M.OrgName LIKE '%" & Replace(TxtSearch.Text.Trim, "'", "''") & "%'", False, "")
            Case 1
                filldataGridView(DgvOrg, "", " D.PAN LIKE '" & Replace(TxtSearch.Text.Trim, "'", "''") & "%'", False, "")
            Case 2
                filldataGridView(DgvOrg, "", " D.TAN LIKE '" & Replace(TxtSearch.Text.Trim, "'", "''") & "%'", False, "")
        End Select
    End Sub

    ''' <summary>
    ''' Selecting all the text on focus lets a new search term replace the old one as it is typed.
    ''' </summary>
    Private Sub TxtSearch_GotFocus(sender As Object, e As EventArgs) Handles TxtSearch.GotFocus
        TxtSearch.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter runs the same search as clicking BtnOk.
    ''' </summary>
    Private Sub TxtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            BtnOk.PerformClick()
        End If
    End Sub

    '''TAX CALCULATOR AND OTHER LINK CLICK
    Private Sub TaxCalculatorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TaxCalculatorToolStripMenuItem.Click
        ' This handler and the ones after it show errors through getErrorMsg but do not pass them
        ' to Clslogger.
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.valrelix.com/tools/income-tax-calculators?utm_source=E-TDS_software&utm_medium=valrelix-compliance&utm_campaign=E-TDS")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Connection check, then opens the PAN verification page on the income tax portal.
    ''' </summary>
    Private Sub KnowYourPanDetailsEmployeeOrgToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KnowYourPanDetailsEmployeeOrgToolStripMenuItem.Click
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://eportal.incometax.gov.in/iec/foservices/#/pre-login/verifyYourPAN")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Connection check, then opens the TDS/TCS credit view page.
    ''' </summary>
    Private Sub ViewTDSTCSCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewTDSTCSCToolStripMenuItem.Click
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.tdscpc.gov.in/app/ded/tdstcscredit.xhtml")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Connection check, then opens the PDF generator download page.
    ''' </summary>
    Private Sub DownloadPDFGeneratorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DownloadPDFGeneratorToolStripMenuItem.Click
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.tdscpc.gov.in/en/pdf-generator.html")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Requests for Form 16A and Form 16 open separate download pages on the same site, each behind
    ''' the same connection check.
    ''' </summary>
    Private Sub RequestForm16AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RequestForm16AToolStripMenuItem.Click
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.tdscpc.gov.in/app/ded/download16a.xhtml")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    Private Sub RequestForm16ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RequestForm16ToolStripMenuItem.Click
        Try
            If Not IsConnectionAvailable() Then
                ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            System.Diagnostics.Process.Start("https://www.tdscpc.gov.in/app/ded/download16.xhtml")
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

End Class

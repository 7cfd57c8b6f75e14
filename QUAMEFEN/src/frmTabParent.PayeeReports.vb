' Menu handlers on the main tabbed form for payee reports, payee forms and organization removal.
' The two report methods load a Crystal Reports file from the Reports folder under the startup
' path, attach the connection through setReportConnection, filter rows by the organization ID
' saved in My.Settings.gCurrentOrgID, and show the result modally in a new frmrptorganisation. The
' form handlers clear pnlMain, dock a child form inside it, call closeOtherForm with that form's
' name and record the form in SCurrentFormList. Removing an organization deletes it, updates its
' record, clears the saved ID and then calls SwitchOrg.
Imports System.Windows
Imports FuncModule
Imports System.IO
Imports System.IO.Path
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports DataAccessLayer.ClsDL
Imports DataAccessLayer.FieldClass
Imports DataAccessLayer.ClsDLSalarySlab
Imports DataAccessLayer.ClsDLOrganization
Imports DataAccessLayer.ClsDLHostel
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class frmTabParent
    Inherits System.Windows.Forms.Form

    Private Sub RemoveOrganizationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveOrganizationToolStripMenuItem.Click
        Me.pnlMain.Controls.Clear()

        ' An empty saved ID means no organization is selected, so nothing is deleted; the panel
        ' has already been cleared either way.
        If Len(My.Settings.gCurrentOrgID.ToString) > 0 Then
            ' Both prompts must be answered Yes before Deleteorganization runs; No on the first
            ' falls through to the end, and No on the second exits.
            If ShowMessage("Do you wish to delete Organization?", MessageBoxButtons.YesNo, sProdName) = Windows.Forms.DialogResult.Yes Then
                If ShowMessage("Every employee will get Deleted", MessageBoxButtons.YesNo, sProdName) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                ' The cursor is reset on both outcomes; only a successful delete goes on to the update
                ' and the organization switch below.
                If DataAccessLayer.General.Deleteorganization(Convert.ToString(My.Settings.gCurrentOrgID)) Then
                    Me.Cursor = Cursors.Default
                Else
                    Me.Cursor = Cursors.Default
                    ShowMessage("Action Not completed Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Try


                    ' Update1 is called with three False flags after the delete. The saved ID is
                    ' cleared and persisted only when Update1 returns True, while SwitchOrg runs
                    ' whatever it returns. An exception from any of these steps goes to
                    ' getErrorMsg and the logger.
                    Dim clsorganization As New ClsDLOrganization(Convert.ToString(My.Settings.gCurrentOrgID), False)
                    If clsorganization.Update1(Convert.ToString(My.Settings.gCurrentOrgID), False, False, False) Then
                        My.Settings.gCurrentOrgID = ""
                        My.Settings.Save()
                    End If
                    SwitchOrg()

                Catch ex As Exception
                    getErrorMsg()
                    Clslogger.LogInfo(ex)
                End Try
            End If
        End If

    End Sub

    Private Sub ShowListOfPayee()
        Dim dfrmpan As New frmrptorganisation
        Dim rpt As New ReportDocument
        Dim path As String = ""
        path = Application.StartupPath & "\Reports\Employee.rpt"


        ' As with the PAN report, a missing report file shows a message
        ' and returns.
        If System.IO.File.Exists(path) = False Then
            ShowMessage("Unable to locate report file:" & vbNewLine & path, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
            Exit Sub
        End If
        rpt.Load(path)
        rpt.Refresh()
        rpt = setReportConnection(rpt)
        dfrmpan.crv1.ReportSource = rpt
        dfrmpan.crv1.ShowRefreshButton = False
        dfrmpan.crv1.ShowGroupTreeButton = True
        dfrmpan.Text = "List of Deductees"
        ' Keeps only rows whose OrganizationBranchMaster.orgid equals the saved ID, written as a
        ' single-quoted string literal.
        dfrmpan.crv1.SelectionFormula = "{OrganizationBranchMaster.orgid} = '" & My.Settings.gCurrentOrgID.ToString & "'"


        dfrmpan.WindowState = FormWindowState.Maximized
        dfrmpan.ShowDialog()

    End Sub

    Private Sub ListOfPayeeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListOfPayeeToolStripMenuItem.Click
        pnlMain.Controls.Clear()
        ShowListOfPayee()
    End Sub

    Private Sub show_reportListOfPayeeNotIntimatingPAN()
        Dim rpt As New ReportDocument
        Dim dfrmpan As New frmrptorganisation
        Dim pathpdf As String
        pathpdf = Application.StartupPath & "\Reports\frmpannumber.rpt"
        ' The file check comes before the organization check, so a missing report file is reported
        ' even when no organization is selected.
        If System.IO.File.Exists(pathpdf) = False Then
            ShowMessage("Report File Not Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Len(My.Settings.gCurrentOrgID.ToString) > 0 Then

            rpt.Load(pathpdf)
            dfrmpan.crv1.Refresh()

            Dim strOWN As String = My.Settings.gCurrentOrgID.ToString
            ' Doubling single quotes keeps the name a valid Crystal string literal, so O'Neil
            ' becomes 'O''Neil' rather than ending the literal early.
            rpt.DataDefinition.FormulaFields("branch_name").Text = "'" & gCurrentOrgName.Replace("'", "''") & "'"
            rpt = setReportConnection(rpt)

            dfrmpan.crv1.ReportSource = rpt
            dfrmpan.crv1.DisplayGroupTree = False
            dfrmpan.crv1.ShowGroupTreeButton = False
            ' Lists this organization's employees whose PAN field holds one of the three marker
            ' values instead of a number.
            dfrmpan.crv1.SelectionFormula = "{employeemaster.orgID}='" & strOWN & "' and ({EmployeeMaster.PAN} = 'PANNOTAVBL' or {EmployeeMaster.PAN} = 'PANAPPLIED' or {EmployeeMaster.PAN} = 'PANINVALID') "


            dfrmpan.WindowState = FormWindowState.Maximized
            ' Writes back the same ID read into strOWN above and saves settings before the modal
            ' dialog opens.
            My.Settings.gCurrentOrgID = strOWN
            My.Settings.Save()
            dfrmpan.BringToFront()
            dfrmpan.ShowDialog()
        Else
            getMessageBox("No Record Selected to Print")
        End If

    End Sub

    Private Sub ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListOfPayeeWhoHaveNotIntimatingPANToolStripMenuItem.Click
        pnlMain.Controls.Clear()
        Call show_reportListOfPayeeNotIntimatingPAN()
    End Sub

    Private Sub LetterToPayeeForIntimatingPANToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LetterToPayeeForIntimatingPANToolStripMenuItem.Click
        pnlMain.Controls.Clear()
        ' When IsActiveOrganizationExists returns True, a message is shown and frmLetterToPayeePan
        ' is never opened.
        If IsActiveOrganizationExists() Then
            ShowMessage("Please Create an Orgsnisation first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
            Exit Sub
        End If
        pnlMain.Controls.Clear()

        frmLetterToPayeePan.MdiParent = Me
        Me.pnlMain.Controls.Add(frmLetterToPayeePan)
        frmLetterToPayeePan.Dock = DockStyle.Fill

        ' gCurrentFormCode is cleared before the hosted form is shown.
        gCurrentFormCode = Nothing
        frmLetterToPayeePan.Show()
        frmLetterToPayeePan.BringToFront()
        closeOtherForm(frmLetterToPayeePan.Name)
        ' The list is keyed by form name, and this check stops a second Add for a form that was
        ' opened before.
        If Not (SCurrentFormList.ContainsKey(frmLetterToPayeePan.Name)) Then
            SCurrentFormList.Add(frmLetterToPayeePan.Name, frmLetterToPayeePan)
        End If


    End Sub

    Private Sub DetailsOfTransactionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DetailsOfTransactionsToolStripMenuItem.Click


        ' The title is changed before the organization check, so it keeps the new text even when
        ' the handler exits early.
        ClosePreviousCHallanForm()
        Me.Text = sProdName & "-" & gCurrentOrgName & " -Details of Transactions"
        pnlMain.Controls.Clear()
        If IsActiveOrganizationExists() Then
            ShowMessage("There were no organization available for filing", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information)
            Exit Sub
        End If

        pnlMain.Controls.Clear()
        frmEntryTaxReport.MdiParent = Me
        gCurrentFormCode = Nothing

        frmEntryTaxReport.FormBorderStyle = FormBorderStyle.None
        frmEntryTaxReport.Top = 0
        frmEntryTaxReport.Left = 0
        ' With a 1000 by 700 form and a 500-high panel, this gives 988 by 132. Once the form is
        ' added and docked with Fill, it is resized to fill pnlMain.
        frmEntryTaxReport.Width = Me.Width - 12
        frmEntryTaxReport.Height = Me.Height - pnlMain.Height - 68
        frmEntryTaxReport.BringToFront()
        Me.pnlMain.Controls.Add(frmEntryTaxReport)
        frmEntryTaxReport.Dock = DockStyle.Fill
        frmEntryTaxReport.Show()
        closeOtherForm(frmEntryTaxReport.Name)
        If Not (SCurrentFormList.ContainsKey(frmEntryTaxReport.Name)) Then
            SCurrentFormList.Add(frmEntryTaxReport.Name, frmEntryTaxReport)
        End If

    End Sub

End Class

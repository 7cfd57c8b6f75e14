' Switches the main panel of the parent window between child screens for the current organisation:
' blank forms, quarterly return reports, salary details, authorised report dialogs and
' organisation deletion. Link-label handlers branch on the string in btnClick1, while menu
' handlers open one fixed screen. Every embedded screen is shown the same way: it is made
' borderless, added to pnlMain, docked to fill it, shown, and then passed to closeOtherForm and
' recorded once in SCurrentFormList by name. Shared globals such as gCurrentFormCode,
' SectionSelectedONForm16A and My.Settings.gCurrentOrgID are set here before the child form is
' shown. With Option Compare Text, string comparisons made with = ignore case.
Option Compare Text
Option Strict Off
Option Explicit On
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports CrystalDecisions.CrystalReports.Engine
Imports Newtonsoft.Json
Imports System.Management
Imports System.Data
Partial Public Class frmTabParent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the "D" drill-down link, whose action depends on which top-level button last set
    ''' btnClick1. The panel is cleared first, so a branch that opens nothing leaves the panel
    ''' empty.
    ''' </summary>
    Private Sub LinkLabelD_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelD.LinkClicked '------Getting Drill Down Buttons Click

        Me.ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        If btnClick1.ToLower() = "org" Then
            Me.pnlMain.Controls.Clear()
            ' Deletion is offered only when a current organisation ID is saved in settings.
            If Len(My.Settings.gCurrentOrgID.ToString()) > 0 Then
                If ShowMessage("Do you wish to delete Organization?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' A second confirmation is asked, and answering No here abandons the delete
                    ' before anything is changed.
                    If ShowMessage("Every employee will get Deleted", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then Exit Sub
                    ' The result of Deleteorganization only sets the cursor and may show a failure
                    ' message. The Update1 call and SwitchOrg still run in both cases.
                    If General.Deleteorganization(My.Settings.gCurrentOrgID) = True Then
                        Me.Cursor = Cursors.Default
                    Else
                        Me.Cursor = Cursors.Default
                        ShowMessage("Action Not completed Successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                    Try
                        Dim objClsDLorganization As New DataAccessLayer.ClsDLOrganization(My.Settings.gCurrentOrgID, False)
                        ' Only when Update1 succeeds is the saved organisation ID cleared and the
                        ' settings persisted, so the next start has no current organisation.
                        If objClsDLorganization.Update1(My.Settings.gCurrentOrgID, False, False, False) Then
                            My.Settings.gCurrentOrgID = ""
                            My.Settings.Save()
                        End If
                        ' SwitchOrg runs whether or not Update1 succeeded. Any exception in this
                        ' block is reported and logged rather than rethrown.
                        SwitchOrg()
                    Catch ex As Exception
                        getErrorMsg()
                        Clslogger.LogInfo(ex)
                    End Try

                End If

            End If



        ElseIf btnClick1.ToLower() = "24q" Then
            Me.ShowDataGridView(FormCode:="24Q")

        ElseIf btnClick1.ToLower() = "26q" Or btnClick1.ToLower() = "27q" Or btnClick1.ToLower() = "27eq" Then

            Me.Text = sProdName & "-" & gCurrentOrgName & " -Report Form No 16-A"
            ' The return code is upper-cased, so "26q" becomes "26Q". The section global keeps the
            ' same code wrapped in single quotes, for example "'26Q'".
            frmAnnualQuarterReturns.SelectedCode = UCase(btnClick1)
            SectionSelectedONForm16A = "'" & UCase(btnClick1) & "'"

            gCurrentFormCode = "16A"
            ' For "27eq", the generic 16-A settings set just above are overridden: the selected
            ' code and form code both become "27D", the section becomes "'27EQ'" and the title
            ' changes.
            If btnClick1.ToLower() = "27eq" Then
                frmAnnualQuarterReturns.SelectedCode = "27D"
                gCurrentFormCode = "27D"
                SectionSelectedONForm16A = "'27EQ'"
                Me.Text = sProdName & "-" & gCurrentOrgName & " -Report Form No 27D"
            End If
            ' When IsActiveOrganizationExists returns True, the message is shown and the return
            ' screen is not opened. The globals set above stay changed.
            If ClsDLOrganization.IsActiveOrganizationExists() Then
                ShowMessage("There were no organization available for filing", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If


            frmAnnualQuarterReturns.MdiParent = Me
            frmAnnualQuarterReturns.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            frmAnnualQuarterReturns.Top = 0
            frmAnnualQuarterReturns.Left = 0
            frmAnnualQuarterReturns.BringToFront()
            pnlMain.Controls.Add(frmAnnualQuarterReturns)
            frmAnnualQuarterReturns.Dock = DockStyle.Fill
            frmAnnualQuarterReturns.Show()
            ' closeOtherForm receives the name of the form just shown. The ContainsKey check keeps
            ' Add from being called twice with the same name when the screen is reopened.
            closeOtherForm(frmAnnualQuarterReturns.Name)
            If SCurrentFormList.ContainsKey(frmAnnualQuarterReturns.Name) = False Then
                SCurrentFormList.Add(frmAnnualQuarterReturns.Name, frmAnnualQuarterReturns)
            End If



        ElseIf btnClick1.ToLower() = "fvu" Then

            Me.pnlMain.Controls.Clear()

            ' The FVU drill-down always passes "27EQ", whichever return was selected earlier.
            GenerateFVU("27EQ")
        ElseIf btnClick1.ToLower() = "reports" Then

            Me.Text = sProdName & "-" & gCurrentOrgName & " -Blank Forms"
            FrmBlankForms.MdiParent = Me
            FrmBlankForms.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            FrmBlankForms.Top = 0
            FrmBlankForms.Left = 0
            FrmBlankForms.BringToFront()
            pnlMain.Controls.Add(FrmBlankForms)
            FrmBlankForms.Dock = DockStyle.Fill



            FrmBlankForms.Show()
            closeOtherForm(FrmBlankForms.Name)
            If SCurrentFormList.ContainsKey(FrmBlankForms.Name) = False Then
                SCurrentFormList.Add(FrmBlankForms.Name, FrmBlankForms)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Opens the blank-forms screen from the menu, using the same embedding sequence as the
    ''' "reports" drill-down branch.
    ''' </summary>
    Private Sub BlankFormsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlankFormsToolStripMenuItem.Click

        Me.ClosePreviousCHallanForm()
        Me.Text = sProdName & "-" & gCurrentOrgName & " -Blank Forms"
        pnlMain.Controls.Clear()

        FrmBlankForms.MdiParent = Me
        FrmBlankForms.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        FrmBlankForms.Top = 0
        FrmBlankForms.Left = 0
        FrmBlankForms.BringToFront()
        pnlMain.Controls.Add(FrmBlankForms)
        FrmBlankForms.Dock = DockStyle.Fill
        FrmBlankForms.Show()
        closeOtherForm(FrmBlankForms.Name)
        If SCurrentFormList.ContainsKey(FrmBlankForms.Name) = False Then
            SCurrentFormList.Add(FrmBlankForms.Name, FrmBlankForms)
        End If

    End Sub

    ''' <summary>
    ''' Handles the "E" drill-down link. Unlike the other handlers, it does not call
    ''' ClosePreviousCHallanForm before clearing the panel.
    ''' </summary>
    Private Sub LinkLabelE_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelE.LinkClicked
        Me.Text = sProdName & "-" & gCurrentOrgName & " -Details of Transactions"
        pnlMain.Controls.Clear()
        If btnClick1.ToLower() = "reports" Then

            If ClsDLOrganization.IsActiveOrganizationExists() Then
                ShowMessage("There were no organization available for filing", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            frmEntryTaxReport.MdiParent = Me
            frmEntryTaxReport.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            frmEntryTaxReport.Top = 0
            frmEntryTaxReport.Left = 0
            ' The size comes from the parent window: a parent 1024 wide gives 1012. Setting Dock
            ' to Fill further down resizes the form to the panel.
            frmEntryTaxReport.Width = Me.Width - 12
            frmEntryTaxReport.Height = Me.Height - pnlMain.Height - 68
            pnlMain.Controls.Clear()
            frmEntryTaxReport.BringToFront()
            pnlMain.Controls.Add(frmEntryTaxReport)
            frmEntryTaxReport.Dock = DockStyle.Fill
            frmEntryTaxReport.Show()
            closeOtherForm(frmEntryTaxReport.Name)
            If SCurrentFormList.ContainsKey(frmEntryTaxReport.Name) = False Then
                SCurrentFormList.Add(frmEntryTaxReport.Name, frmEntryTaxReport)
            End If

        ElseIf btnClick1.ToLower() = "24q" Then

            ' Opens salary details in report mode. This is the mirror image of
            ' AnnexureIIToolStripMenuItem_Click: editing and search tools are hidden, the
            ' drop-down and acknowledgment buttons are shown, and reportedit is set to "report".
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
            FrmEditSalary.reportedit = "report"

            Me.Text = sProdName & "-" & gCurrentOrgName & " -SalaryDetails"

        End If
    End Sub
    Private Sub PrintFormToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintFormToolStripMenuItem.Click
        Me.ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        ShowDataGridView(FormCode:="24Q")


    End Sub
    ''' <summary>
    ''' Sets the global form code and then, when an organisation is selected, prepares and shows the
    ''' authorised-report dialog modally. Nothing happens when the saved organisation ID is empty.
    ''' </summary>
    Public Sub ShowDataGridView(ByVal FormCode As String)
        gCurrentFormCode = FormCode
        If Len(My.Settings.gCurrentOrgID.ToString()) > 0 Then
            If IsDBNull(My.Settings.gCurrentOrgID.ToString()) = False Then

                ' The 24Q, 24C, 26Q and 27Q codes need no preparation. "27EQ", passed by
                ' PrintFormToolStripMenuItem3_Click, matches neither branch and also goes straight
                ' to the dialog.
                If gCurrentFormCode = "24Q" Or gCurrentFormCode = "24C" Or gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then

                ElseIf gCurrentFormCode = "12BA" Or gCurrentFormCode = "16/16AA" Or gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
                    Auth12BACheck = 1
                    ' empid is assigned before the trim below, so a setting of " ABC " gives empid
                    ' " ABC " while the setting becomes "ABC". The trimmed value is not saved to
                    ' disk here.
                    frmAuthorisedReportInfo.empid = My.Settings.gCurrentOrgID.ToString()

                    My.Settings.gCurrentOrgID = Trim(My.Settings.gCurrentOrgID.ToString()) 'removing space
                End If
                Try
                    ' 24C never opens the dialog. Every other code is passed to the dialog as
                    ' FormType first.
                    If gCurrentFormCode = "24C" Then
                    Else
                        frmAuthorisedReportInfo.FormType = gCurrentFormCode
                        frmAuthorisedReportInfo.ShowDialog()
                    End If

                Catch ex As Exception
                    getErrorMsg()
                    Clslogger.LogInfo(ex)
                Finally
                End Try
            End If
        End If

    End Sub


    Private Sub PrintFormToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintFormToolStripMenuItem1.Click

        Me.ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        ShowDataGridView(FormCode:="26Q")

    End Sub

    Private Sub PrintFormToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintFormToolStripMenuItem2.Click
        Me.ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        ShowDataGridView(FormCode:="27Q")

    End Sub

    Private Sub PrintFormToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintFormToolStripMenuItem3.Click
        Me.ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        ShowDataGridView(FormCode:="27EQ")

    End Sub
    ''' <summary>
    ''' Opens the salary editor after making sure allowance rows exist. Callers set the toolbar
    ''' visibility and reportedit on FrmEditSalary after this returns. When the guard exits early,
    ''' those settings still apply to a form that was not shown.
    ''' </summary>
    Public Sub OpenEditSalary()
        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("Please Create an Orgsnisation first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' Runs before the form is shown, so the editor loads any allowance rows inserted by it.
        UpdateAllowences()
        FrmEditSalary.MdiParent = Me
        pnlMain.Controls.Add(FrmEditSalary)
        FrmEditSalary.Dock = DockStyle.Fill
        FrmEditSalary.Show()
        FrmEditSalary.BringToFront()
        closeOtherForm(FrmEditSalary.Name)
        If SCurrentFormList.ContainsKey(FrmEditSalary.Name) = False Then
            SCurrentFormList.Add(FrmEditSalary.Name, FrmEditSalary)
        End If
    End Sub
    ''' <summary>
    ''' For each salary row of the current organisation and financial year with fld1a above zero and
    ''' a positive Fld2, adds one EmployeeAllowances row holding Fld2 as AllAmt, but only when that
    ''' salary has no counted allowance yet. For example, Fld2 "1500" with no allowances inserts
    ''' AllAmt 1500 under a new GUID Rowid. Running it again inserts nothing more for that salary.
    ''' </summary>
    Private Sub UpdateAllowences()
        Dim stSQL As String = ""
        ' Single quotes in the organisation ID are doubled to keep the SQL literal intact. The
        ' financial year is concatenated unquoted as a number.
        stSQL = "Select Fld2,SalaryID from EmployeeSalaryDetails where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and Finyear=" & gCurrentFinyear & " and fld1a >0 "
        Dim dtGrouptmp As DataTable
        Dim i As Integer
        Dim stRowid As String
        Dim stCount As String
        dtGrouptmp = ClsDLDataManager.getTable(stSQL, True, False)
        If dtGrouptmp.Rows.Count > 0 Then
            For i = 0 To dtGrouptmp.Rows.Count - 1
                ' Val reads the leading number, so an empty or non-numeric Fld2 gives 0 and the
                ' row is skipped.
                If Val(Convert.ToString(dtGrouptmp.Rows(i)(0))) > 0 Then
                    ' COUNT(AllAmt) counts only non-null amounts, so a salary whose allowance rows
                    ' all have NULL AllAmt still counts as 0 and gets a new row.
                    stSQL = "Select Count(AllAmt) as TotalAmt  from EmployeeAllowances where SalaryID='" & Replace(dtGrouptmp.Rows(i)(1).ToString(), "'", "''") & "'  "
                    stCount = ClsDLDataManager.GetScalarValue(stSQL)
                    If Val(stCount) <= 0 Then
                        stRowid = System.Guid.NewGuid().ToString()
                        stSQL = "Insert into EmployeeAllowances (Orgid,Salaryid,[Rowid],Finyear,AllAmt) values ('" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "','" & Replace(dtGrouptmp.Rows(i)(1).ToString(), "'", "''") & "','" & stRowid.ToString() & "' , " & gCurrentFinyear & " , " & Val(Convert.ToString(dtGrouptmp.Rows(i)(0))) & " )"
                        ClsDLDataManager.executequery(stSQL, False)
                    End If
                Else

                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Opens salary details in editing mode. Editing and search tools are shown, the report-only
    ''' buttons are hidden, and reportedit is set to "new", the opposite of the "24q" branch of
    ''' LinkLabelE_LinkClicked.
    ''' </summary>
    Private Sub AnnexureIIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnnexureIIToolStripMenuItem.Click
        Me.ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        OpenEditSalary()

        FrmEditSalary.ToolStripButton3.VisibleInStrip = True
        FrmEditSalary.TlsEditChln.VisibleInStrip = True
        FrmEditSalary.TlsDeleteChallan.VisibleInStrip = True
        FrmEditSalary.ToolStripButton2.VisibleInStrip = True
        FrmEditSalary.ToolStripLabel3.VisibleInStrip = True
        FrmEditSalary.TlsSearchType.VisibleInStrip = True
        FrmEditSalary.TlsSearch.VisibleInStrip = True
        FrmEditSalary.TlsGo.VisibleInStrip = True
        FrmEditSalary.ToolStripDropDownButton2.VisibleInStrip = True
        FrmEditSalary.ToolStripDropDownButton3.VisibleInStrip = True
        FrmEditSalary.ToolStripDropDownButton1.VisibleInStrip = False
        FrmEditSalary.tlsBtnAcknowledgment.VisibleInStrip = False


        FrmEditSalary.reportedit = "new"

        Me.Text = sProdName & "-" & gCurrentOrgName & " - SalaryDetails"

    End Sub

    ''' <summary>
    ''' Opens the 16-A report screen with the section fixed to 26Q. This gives the same setup as the
    ''' "26q" drill-down without reading btnClick1.
    ''' </summary>
    Private Sub Report16AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Report16AToolStripMenuItem.Click
        Me.ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()

        frmAnnualQuarterReturns.SelectedCode = "26Q"
        SectionSelectedONForm16A = "'26Q'"
        gCurrentFormCode = "16A"
        Me.Text = sProdName & "-" & gCurrentOrgName & " -Report Form No 16-A"
        If ClsDLOrganization.IsActiveOrganizationExists() Then
            ShowMessage("There were no organization available for filing", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If


        frmAnnualQuarterReturns.MdiParent = Me
        frmAnnualQuarterReturns.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frmAnnualQuarterReturns.Top = 0
        frmAnnualQuarterReturns.Left = 0
        frmAnnualQuarterReturns.BringToFront()
        pnlMain.Controls.Add(frmAnnualQuarterReturns)
        frmAnnualQuarterReturns.Dock = DockStyle.Fill
        frmAnnualQuarterReturns.Show()
        closeOtherForm(frmAnnualQuarterReturns.Name)
        If SCurrentFormList.ContainsKey(frmAnnualQuarterReturns.Name) = False Then
            SCurrentFormList.Add(frmAnnualQuarterReturns.Name, frmAnnualQuarterReturns)
        End If

    End Sub
End Class

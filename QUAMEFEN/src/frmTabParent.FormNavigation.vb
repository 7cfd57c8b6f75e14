' Drives the left-hand navigation of this parent form. Each section button (organization, forms
' 24Q/26Q/27Q/27EQ, FVU generation, data bank, reports) follows the same sequence. It closes any
' open challan form and clears pnlMain. It then builds a ControlPosition key from which section
' panels sit below their stored tops, and stops if that key equals ControlPositionNew. Otherwise
' it records the section in btnClick1, hides pnlDetails, starts Timer2 and stores a panel edge in
' SetHeight. The LinkLabel handlers read btnClick1 to decide which child screen to load into
' pnlMain, and the Show methods relabel the five link labels for a section. Option Compare Text
' makes every string comparison here ignore case.
Option Compare Text
Imports DataAccessLayer.modTopForm
Imports DataAccessLayer
Imports DataAccessLayer.modCHALLANData
Partial Public Class frmTabParent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Relabels the links for form 24Q, which is the one form section that also shows a fifth link
    ''' (LinkLabelE).
    ''' </summary>
    Public Sub Show24Q()
        LinkLabelA.Visible = True
        LinkLabelB.Visible = True
        LinkLabelC.Visible = True
        LinkLabelD.Visible = True
        LinkLabelA.Text = "Challan Details"
        LinkLabelB.Text = "Annexure I"
        LinkLabelC.Text = "Annexure II "
        LinkLabelD.Text = "Report Form No 24Q"
        ' All three branches assign the same text, so LinkLabelE reads "Report Form No 16"
        ' whatever GFiancialYear holds.
        If My.Settings.GFiancialYear = "2011" Then
            LinkLabelE.Text = "Report Form No 16"
        ElseIf My.Settings.GFiancialYear = "2012" Then
            LinkLabelE.Text = "Report Form No 16"
        Else
            LinkLabelE.Text = "Report Form No 16"
        End If
        LinkLabelE.Visible = True
    End Sub
    ''' <summary>
    ''' For 26Q and 27Q, LinkLabelC and LinkLabelD carry the report labels and LinkLabelE is hidden.
    ''' Show24Q instead uses LinkLabelC for Annexure II.
    ''' </summary>
    Public Sub Show26Q()
        LinkLabelA.Visible = True
        LinkLabelB.Visible = True
        LinkLabelC.Visible = True
        LinkLabelD.Visible = True
        LinkLabelA.Text = "Challan Details"
        LinkLabelB.Text = "Annexure I"
        LinkLabelC.Text = "Report Form No 26Q"
        LinkLabelD.Text = "Report Form No 16A"
        LinkLabelE.Visible = False
    End Sub
    Public Sub Show27Q()
        LinkLabelA.Visible = True
        LinkLabelB.Visible = True
        LinkLabelC.Visible = True
        LinkLabelD.Visible = True
        LinkLabelA.Text = "Challan Details"
        LinkLabelB.Text = "Annexure I"
        LinkLabelC.Text = "Report Form No 27Q"
        LinkLabelD.Text = "Report Form No 16A"
        LinkLabelE.Visible = False
    End Sub
    ''' <summary>
    ''' Same layout as 26Q and 27Q, but LinkLabelD points to Form 27D instead of 16A.
    ''' </summary>
    Public Sub Show27EQ()
        LinkLabelA.Visible = True
        LinkLabelB.Visible = True
        LinkLabelC.Visible = True
        LinkLabelD.Visible = True
        LinkLabelA.Text = "Challan Details"
        LinkLabelB.Text = "Annexure I"
        LinkLabelC.Text = "Report Form No 27EQ"
        LinkLabelD.Text = "Report Form No 27D"
        LinkLabelE.Visible = False
    End Sub
    ''' <summary>
    ''' In FVU mode each of the four links names a form type. The LinkLabel handlers pass that type
    ''' to GenerateFVU.
    ''' </summary>
    Public Sub ShowGenerateFVU()
        LinkLabelA.Visible = True
        LinkLabelB.Visible = True
        LinkLabelC.Visible = True
        LinkLabelD.Visible = True
        LinkLabelA.Text = "Form No 24Q"
        LinkLabelB.Text = "Form No 26Q"
        LinkLabelC.Text = "Form No 27Q"
        LinkLabelD.Text = "Form No 27EQ"
        LinkLabelE.Visible = False
    End Sub
    ''' <summary>
    ''' Data bank has a single entry, so LinkLabelB to LinkLabelE are all hidden.
    ''' </summary>
    Public Sub ShowDataBank()
        LinkLabelA.Visible = True
        LinkLabelB.Visible = False
        LinkLabelC.Visible = False
        LinkLabelD.Visible = False
        ' The vbCrLf breaks the caption onto two lines inside the link label.
        LinkLabelA.Text = "Name, Address, Pan of " & vbCrLf & " Deductee/Buyer"
        LinkLabelE.Visible = False
    End Sub
    ''' <summary>
    ''' Reports is the only section besides 24Q that also sets and shows LinkLabelE.
    ''' </summary>
    Public Sub ShowReports()
        LinkLabelA.Visible = True
        LinkLabelB.Visible = True
        LinkLabelC.Visible = True
        LinkLabelD.Visible = True
        LinkLabelA.Text = "List of Payee"
        LinkLabelB.Text = "List of Payee who have not " & vbCrLf & " intimating PAN"
        LinkLabelC.Text = "Letter to Payee for " & vbCrLf & " intimating PAN"
        LinkLabelD.Text = "Blank Forms"

        LinkLabelE.Text = "Details of Transactions"

        LinkLabelE.Visible = True
    End Sub
    ''' <summary>
    ''' The organization panel is handled separately: it always yields the fixed key "OrgDown" and
    ''' uses the panel's Bottom as SetHeight.
    ''' </summary>
    Private Sub btnOrganization_Click(sender As Object, e As EventArgs) Handles btnOrganization.Click
        ' Enabled states change only when UserAuthLevel is 2. At any other level the links keep
        ' whatever Enabled values they already had. In the organization section, level 2 leaves
        ' only LinkLabelB usable.
        If UserAuthLevel = 2 Then
            LinkLabelA.Enabled = False
            LinkLabelB.Enabled = True
            LinkLabelC.Enabled = False
            LinkLabelD.Enabled = False
        End If
        ' The challan form is closed and pnlMain is emptied before the completion check. A click
        ' that CheckLeftPanelCompletion then refuses still leaves the main panel blank.
        Call ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        If CheckLeftPanelCompletion = True Then
            Call closeOtherForm(Me.Name)
            ' ControlPositionNew holds the layout key the panels already match. An equal key means
            ' the layout is already there, so the handler exits before btnClick1, pnlDetails or
            ' Timer2 are touched.
            ControlPosition = "OrgDown"
            If ControlPositionNew = ControlPosition Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        ' These steps run only after both guards pass. Because btnClick1 changes only here, the
        ' link handlers keep serving the previous section when a click is refused.
        CheckBool = False
        pnlDetails.Visible = False
        btnClick1 = "Org"
        Timer2.Start()
        SetHeight = pnlOrganization.Bottom
    End Sub
    ''' <summary>
    ''' For 24Q, level-2 users get LinkLabelA (challans) and LinkLabelD (24Q report) but not the two
    ''' annexures.
    ''' </summary>
    Private Sub btnForm24Q_Click(sender As Object, e As EventArgs) Handles btnForm24Q.Click
        If UserAuthLevel = 2 Then
            LinkLabelA.Enabled = True
            LinkLabelB.Enabled = False
            LinkLabelC.Enabled = False
            LinkLabelD.Enabled = True
        End If
        Call ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        If CheckLeftPanelCompletion = True Then
            Call closeOtherForm(Me.Name)
            ' pnlForm24QTop is a stored top to compare against. Suppose it is 120 and the panel
            ' now sits at Top 300: 120 < 300 gives "24QUp". If the panel is back at 120 the test
            ' fails and the key becomes "24QDown".
            If pnlForm24QTop < pnlForm24Q.Top Then
                ControlPosition = "24QUp"
            Else
                ControlPosition = "24QDown"
            End If
            If ControlPositionNew = ControlPosition Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        CheckBool = False
        pnlDetails.Visible = False
        btnClick1 = "24Q"
        Timer2.Start()
        ' The same comparison picks the animation edge. In the example, a panel sitting at 300
        ' gives SetHeight 300 (its Top), while a panel at its stored top gives its Bottom.
        If pnlForm24QTop < pnlForm24Q.Top Then
            SetHeight = pnlForm24Q.Top
        Else
            SetHeight = pnlForm24Q.Bottom
        End If
        ' Only the 24Q section refreshes allowances, and only once the guards have let the click
        ' through.
        Call UpdateAllowences()
    End Sub
    ''' <summary>
    ''' At level 2, 26Q enables the challan, report and 16A links and disables Annexure I
    ''' (LinkLabelB).
    ''' </summary>
    Private Sub btnForm26Q_Click(sender As Object, e As EventArgs) Handles btnForm26Q.Click
        If UserAuthLevel = 2 Then
            LinkLabelA.Enabled = True
            LinkLabelB.Enabled = False
            LinkLabelC.Enabled = True
            LinkLabelD.Enabled = True
        End If
        Call ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        If CheckLeftPanelCompletion = True Then
            Call closeOtherForm(Me.Name)
            ' The key names this panel plus the first earlier panel that is also displaced. For
            ' example, if 26Q and 24Q are both below their stored tops, the key is "26Q24QUp".
            If pnlForm26QTop < pnlForm26Q.Top Then
                If pnlForm24QTop < pnlForm24Q.Top Then
                    ControlPosition = "26Q24QUp"
                Else
                    ControlPosition = "26QUp"
                End If
            Else
                ControlPosition = "26QDown"
            End If
            If ControlPositionNew = ControlPosition Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        CheckBool = False
        pnlDetails.Visible = False
        btnClick1 = "26Q"
        Timer2.Start()
        If pnlForm26QTop < pnlForm26Q.Top Then
            SetHeight = pnlForm26Q.Top
        Else
            SetHeight = pnlForm26Q.Bottom
        End If
    End Sub
    Private Sub btnForm27Q_Click(sender As Object, e As EventArgs) Handles btnForm27Q.Click
        If UserAuthLevel = 2 Then
            LinkLabelA.Enabled = True
            LinkLabelB.Enabled = False
            LinkLabelC.Enabled = True
            LinkLabelD.Enabled = True
        End If
        Call ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        If CheckLeftPanelCompletion = True Then
            Call closeOtherForm(Me.Name)
            ' Earlier panels are tested in fixed order 24Q then 26Q, so only the first displaced
            ' one enters the key. If 24Q and 26Q are both displaced, the result is "27Q24QUp", not
            ' "27Q26QUp".
            If pnlForm27QTop < pnlForm27Q.Top Then
                If pnlForm24QTop < pnlForm24Q.Top Then
                    ControlPosition = "27Q24QUp"
                Else
                    If pnlForm26QTop < pnlForm26Q.Top Then
                        ControlPosition = "27Q26QUp"
                    Else
                        ControlPosition = "27QUp"
                    End If
                End If
            Else
                ControlPosition = "27QDown"
            End If
            If ControlPositionNew = ControlPosition Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        CheckBool = False
        pnlDetails.Visible = False
        btnClick1 = "27Q"
        Timer2.Start()
        If pnlForm27QTop < pnlForm27Q.Top Then
            SetHeight = pnlForm27Q.Top
        Else
            SetHeight = pnlForm27Q.Bottom
        End If

    End Sub
    ''' <summary>
    ''' The level-2 link pattern for 27EQ matches the 26Q and 27Q sections.
    ''' </summary>
    Private Sub btnForm27EQ_Click(sender As Object, e As EventArgs) Handles btnForm27EQ.Click
        If UserAuthLevel = 2 Then
            LinkLabelA.Enabled = True
            LinkLabelB.Enabled = False
            LinkLabelC.Enabled = True
            LinkLabelD.Enabled = True
        End If
        Call ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        If CheckLeftPanelCompletion = True Then
            Call closeOtherForm(Me.Name)
            ' Extends the same ordered scan by one level: 24Q, then 26Q, then 27Q, falling back to
            ' "27EQUp" when none of them is displaced.
            If pnlForm27EQTop < pnlForm27EQ.Top Then
                If pnlForm24QTop < pnlForm24Q.Top Then
                    ControlPosition = "27EQ24QUp"
                Else
                    If pnlForm26QTop < pnlForm26Q.Top Then
                        ControlPosition = "27EQ26QUp"
                    Else
                        If pnlForm27QTop < pnlForm27Q.Top Then
                            ControlPosition = "27EQ27QUp"
                        Else
                            ControlPosition = "27EQUp"
                        End If
                    End If
                End If
            Else
                ControlPosition = "27EQDown"
            End If
            If ControlPositionNew = ControlPosition Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        CheckBool = False
        pnlDetails.Visible = False
        btnClick1 = "27EQ"
        Timer2.Start()
        If pnlForm27EQTop < pnlForm27EQ.Top Then
            SetHeight = pnlForm27EQ.Top
        Else
            SetHeight = pnlForm27EQ.Bottom
        End If
    End Sub
    ''' <summary>
    ''' FVU generation changes no link Enabled states, so it keeps whatever the last form button
    ''' set.
    ''' </summary>
    Private Sub btnGenerateFVU_Click(sender As Object, e As EventArgs) Handles btnGenerateFVU.Click
        Call ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        If CheckLeftPanelCompletion = True Then
            Call closeOtherForm(Me.Name)
            ' The scan covers all four form panels in order before falling back to "FVUUp".
            If pnlGenerateFVUtop < pnlGenerateFVU.Top Then
                If pnlForm24QTop < pnlForm24Q.Top Then
                    ControlPosition = "FVU24QUp"
                Else
                    If pnlForm26QTop < pnlForm26Q.Top Then
                        ControlPosition = "FVU26QUp"
                    Else
                        If pnlForm27QTop < pnlForm27Q.Top Then
                            ControlPosition = "FVU27QUp"
                        Else
                            If pnlForm27EQTop < pnlForm27EQ.Top Then
                                ControlPosition = "FVU27EQUp"
                            Else
                                ControlPosition = "FVUUp"
                            End If
                        End If
                    End If
                End If
            Else
                ControlPosition = "FVUDown"
            End If
            If ControlPositionNew = ControlPosition Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        CheckBool = False
        pnlDetails.Visible = False
        btnClick1 = "FVU"
        Timer2.Start()
        If pnlGenerateFVUtop < pnlGenerateFVU.Top Then
            SetHeight = Me.pnlGenerateFVU.Top
        Else
            SetHeight = Me.pnlGenerateFVU.Bottom
        End If
    End Sub
    ''' <summary>
    ''' Data bank follows the same guard-then-animate sequence. Its key scan also includes the FVU
    ''' panel.
    ''' </summary>
    Private Sub btnDataBank_Click(sender As Object, e As EventArgs) Handles btnDataBank.Click
        Call ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        If CheckLeftPanelCompletion = True Then
            Call closeOtherForm(Me.Name)
            ' Example: if only the FVU panel is displaced among the earlier panels, the five tests
            ' fall through to "DataBankGenerateFVUUp".
            If pnlDataBanktop < pnlDataBank.Top Then
                If pnlForm24QTop < pnlForm24Q.Top Then
                    ControlPosition = "DataBank24QUp"
                Else
                    If pnlForm26QTop < pnlForm26Q.Top Then
                        ControlPosition = "DataBank26QUp"
                    Else
                        If pnlForm27QTop < pnlForm27Q.Top Then
                            ControlPosition = "DataBank27QUp"
                        Else
                            If pnlForm27EQTop < pnlForm27EQ.Top Then
                                ControlPosition = "DataBank27EQUp"
                            Else
                                If pnlGenerateFVUtop < pnlGenerateFVU.Top Then
                                    ControlPosition = "DataBankGenerateFVUUp"
                                Else
                                    ControlPosition = "DataBankUp"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ControlPosition = "DataBankDown"
            End If
            If ControlPositionNew = ControlPosition Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        CheckBool = False
        pnlDetails.Visible = False
        btnClick1 = "DataBank"
        Timer2.Start()
        If pnlDataBanktop < pnlDataBank.Top Then
            SetHeight = Me.pnlDataBank.Top
        Else
            SetHeight = Me.pnlDataBank.Bottom
        End If
    End Sub
    ''' <summary>
    ''' Reports is the last panel in the scan order, so its key checks every other section panel.
    ''' </summary>
    Private Sub btnReports_Click(sender As Object, e As EventArgs) Handles btnReports.Click
        Call ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        If CheckLeftPanelCompletion = True Then
            Call closeOtherForm(Me.Name)
            ' Keys run from "Reports24QUp" through "ReportsDataBankUp". "ReportsUp" is used when
            ' no earlier panel is displaced, and "ReportsDown" when this panel is at its stored
            ' top.
            If pnlReportstop < pnlReports.Top Then
                If pnlForm24QTop < pnlForm24Q.Top Then
                    ControlPosition = "Reports24QUp"
                Else
                    If pnlForm26QTop < pnlForm26Q.Top Then
                        ControlPosition = "Reports26QUp"
                    Else
                        If pnlForm27QTop < pnlForm27Q.Top Then
                            ControlPosition = "Reports27QUp"
                        Else
                            If pnlForm27EQTop < pnlForm27EQ.Top Then
                                ControlPosition = "Reports27EQUp"
                            Else
                                If pnlGenerateFVUtop < pnlGenerateFVU.Top Then
                                    ControlPosition = "ReportsGenerateFVUUp"
                                Else
                                    If pnlDataBanktop < pnlDataBank.Top Then
                                        ControlPosition = "ReportsDataBankUp"
                                    Else
                                        ControlPosition = "ReportsUp"
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ControlPosition = "ReportsDown"
            End If
            If ControlPositionNew = ControlPosition Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        CheckBool = False
        pnlDetails.Visible = False
        btnClick1 = "Reports"
        Timer2.Start()
        If pnlReportstop < pnlReports.Top Then
            SetHeight = Me.pnlReports.Top
        Else
            SetHeight = Me.pnlReports.Bottom
        End If
    End Sub
    ''' <summary>
    ''' Closes the challan form first so it is shut before this form closes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ClosePreviousCHallanForm()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Every branch depends on btnClick1, which the section buttons set. It must hold a value
    ''' before any link is clicked, because ToLower is called on it.
    ''' </summary>
    Private Sub LinkLabelA_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelA.LinkClicked
        ClosePreviousCHallanForm()
        ' In the organization section, LinkLabelA clears OrgOnParent before NewOrg runs, and
        ' LinkLabelC does the same before EditOrg.
        If btnClick1.ToLower = "org" Then
            pnlMain.Controls.Clear()
            OrgOnParent = False
            NewOrg()
        ElseIf btnClick1.ToLower = "24q" Then

            ClosePreviousCHallanForm()
            pnlMain.Controls.Clear()

            OpenChallan("24Q")

        ElseIf btnClick1.ToLower = "26q" Then
            ClosePreviousCHallanForm()
            pnlMain.Controls.Clear()
            OpenChallan("26Q")
        ElseIf btnClick1.ToLower = "27q" Then
            ClosePreviousCHallanForm()
            pnlMain.Controls.Clear()
            OpenChallan("27Q")
        ElseIf btnClick1.ToLower = "27eq" Then
            ClosePreviousCHallanForm()
            pnlMain.Controls.Clear()
            OpenChallan("27EQ")
        ElseIf btnClick1.ToLower = "fvu" Then

            pnlMain.Controls.Clear()
            ' The FVU links map to form types in label order: A to 24Q, B to 26Q, C to 27Q.
            GenerateFVU("24Q")

        ElseIf btnClick1.ToLower = "databank" Then

            pnlMain.Controls.Clear()
            ' Data bank shows only LinkLabelA, so this branch is its single entry point.
            OpenDeductee()

        ElseIf btnClick1.ToLower = "reports" Then
            pnlMain.Controls.Clear()
            ShowListOfPayee()
        End If
    End Sub
    Private Sub LinkLabelB_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelB.LinkClicked
        ClosePreviousCHallanForm()

        pnlMain.Controls.Clear()
        ' In the organization section, this is the only link level-2 users can reach.
        If btnClick1.ToLower = "org" Then
            pnlMain.Controls.Clear()

            SwitchOrg()

        ElseIf btnClick1.ToLower = "24q" Then
            pnlMain.Controls.Clear()
            OpenTransaction("24Q")
        ElseIf btnClick1.ToLower = "26q" Then
            pnlMain.Controls.Clear()
            OpenTransaction("26Q")
        ElseIf btnClick1.ToLower = "27q" Then
            pnlMain.Controls.Clear()
            OpenTransaction("27Q")
        ElseIf btnClick1.ToLower = "27eq" Then
            pnlMain.Controls.Clear()
            OpenTransaction("27EQ")
        ElseIf btnClick1.ToLower = "fvu" Then
            pnlMain.Controls.Clear()
            GenerateFVU("26Q")
        ElseIf btnClick1.ToLower = "reports" Then
            ' pnlMain was already cleared above, so the reports branch needs no second clear.
            show_reportListOfPayeeNotIntimatingPAN()
        End If
    End Sub
    ''' <summary>
    ''' LinkLabelC means Annexure II for 24Q but the return report for the other forms, so the 24Q
    ''' branch opens the salary editor instead of the grid.
    ''' </summary>
    Private Sub LinkLabelC_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelC.LinkClicked
        ClosePreviousCHallanForm()
        pnlMain.Controls.Clear()
        If btnClick1.ToLower = "org" Then
            OrgOnParent = False
            EditOrg()
        ElseIf btnClick1.ToLower = "24q" Then
            ' The toolbar is configured after OpenEditSalary has run. The listed buttons are
            ' shown, while ToolStripDropDownButton1 and the acknowledgment button are hidden, and
            ' reportedit is set to "new".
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
            ' The title combines the product name, the current organization and the screen name,
            ' for example "Product-Org -SalaryDetails".
            Me.Text = sProdName & "-" & gCurrentOrgName & " -SalaryDetails"
        ElseIf btnClick1.ToLower = "26q" Then
            pnlMain.Controls.Clear()
            ' ShowDataGridView receives the form type, so one grid screen serves 26Q, 27Q and
            ' 27EQ.
            ShowDataGridView("26Q")
        ElseIf btnClick1.ToLower = "27q" Then
            pnlMain.Controls.Clear()
            ShowDataGridView("27Q")
        ElseIf btnClick1.ToLower = "27eq" Then
            pnlMain.Controls.Clear()
            ShowDataGridView("27EQ")
        ElseIf btnClick1.ToLower = "fvu" Then
            pnlMain.Controls.Clear()
            GenerateFVU("27Q")
        ElseIf btnClick1.ToLower = "reports" Then
            ' When IsActiveOrganizationExists returns True, only the message box appears. The
            ' letter form opens only when it returns False.
            If ClsDLOrganization.IsActiveOrganizationExists() Then
                Call ShowMessage("Please Create an Orgsnisation first", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Else
                pnlMain.Controls.Clear()
                ' Clears gCurrentFormCode, since the letter screen belongs to no single form type.
                gCurrentFormCode = Nothing
                ' Setting MdiParent to Me requires this form to be an MDI container. The child is
                ' then hosted inside pnlMain and docked to fill it.
                frmLetterToPayeePan.MdiParent = Me
                pnlMain.Controls.Add(frmLetterToPayeePan)
                frmLetterToPayeePan.Dock = DockStyle.Fill
                frmLetterToPayeePan.Show()
                frmLetterToPayeePan.BringToFront()

                closeOtherForm(frmLetterToPayeePan.Name)
                ' The ContainsKey guard stops repeat visits from registering the same form name
                ' twice in SCurrentFormList.
                If Not SCurrentFormList.ContainsKey(frmLetterToPayeePan.Name) Then
                    SCurrentFormList.Add(frmLetterToPayeePan.Name, frmLetterToPayeePan)
                End If
            End If
        End If
    End Sub
End Class

Partial Class FrmRegular
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


    'Required by the Windows Form Designer
    'Placement: menu bar on top, status strip at the bottom, the page strip (trees) docked left and PnlMain
    '(where every screen of the return is hosted) filling the rest, as in FrmMDI.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RadStatusStrip1 = New Telerik.WinControls.UI.RadStatusStrip()
        Me.RadLabelElement1 = New Telerik.WinControls.UI.RadLabelElement()
        Me.lblFinYearValue = New Telerik.WinControls.UI.RadLabelElement()
        Me.CommandBarSeparator1 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.CommandBarSeparator2 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.lblQuarter = New Telerik.WinControls.UI.RadLabelElement()
        Me.CommandBarSeparator3 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.RadLabelElement2 = New Telerik.WinControls.UI.RadLabelElement()
        Me.CommandBarSeparator4 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.LblDeducteesPANValue = New Telerik.WinControls.UI.RadLabelElement()
        Me.DemoBar = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.DemoLabel = New Telerik.WinControls.UI.RadLabelElement()
        Me.CommandBarSeparator5 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.lblVer = New Telerik.WinControls.UI.RadLabelElement()
        Me.RadMenu2 = New Telerik.WinControls.UI.RadMenu()
        Me.RadMenuItemExemptDeductionReport = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItemExemptDeductionReport.Name = "RadMenuItemExemptDeductionReport"
        Me.RadMenuItem1 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem1.Name = "RadMenuItem1"
        Me.RadMenuItem2 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem2.Name = "RadMenuItem2"
        Me.RadMenuItem4 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem4.Name = "RadMenuItem4"
        Me.RadMenuItem5 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem5.Name = "RadMenuItem5"
        Me.RadMenuItem6 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem6.Name = "RadMenuItem6"
        Me.RadMenuItem7 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem7.Name = "RadMenuItem7"
        Me.RadMenuItem8 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem8.Name = "RadMenuItem8"
        Me.RadMenuItem9 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem9.Name = "RadMenuItem9"
        Me.RadMenuItem10 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem10.Name = "RadMenuItem10"
        Me.RadMenuItem11 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem11.Name = "RadMenuItem11"
        Me.RadMenuItem12 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem12.Name = "RadMenuItem12"
        Me.RadMenuItem13 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem13.Name = "RadMenuItem13"
        Me.RadMenuItem14 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem14.Name = "RadMenuItem14"
        Me.RadMenuItem15 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem15.Name = "RadMenuItem15"
        Me.RadMenuItem16 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem16.Name = "RadMenuItem16"
        Me.RadMenuItem17 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem17.Name = "RadMenuItem17"
        Me.RadMenuItem18 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem18.Name = "RadMenuItem18"
        Me.RadMenuItem19 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem19.Name = "RadMenuItem19"
        Me.RadMenuItem20 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem20.Name = "RadMenuItem20"
        Me.RadMenuItem21 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem21.Name = "RadMenuItem21"
        Me.RadMenuItem22 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem22.Name = "RadMenuItem22"
        Me.RadMenuItem23 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem23.Name = "RadMenuItem23"
        Me.RadMenuItem24 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem24.Name = "RadMenuItem24"
        Me.RadMenuItem25 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem25.Name = "RadMenuItem25"
        Me.RadMenuItem26 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem26.Name = "RadMenuItem26"
        Me.RadMenuItem27 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem27.Name = "RadMenuItem27"
        Me.RadMenuItem28 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem28.Name = "RadMenuItem28"
        Me.RadMenuItem29 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem29.Name = "RadMenuItem29"
        Me.RadMenuItem30 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem30.Name = "RadMenuItem30"
        Me.RadMenuItem31 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem31.Name = "RadMenuItem31"
        Me.RadMenuItem32 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem32.Name = "RadMenuItem32"
        Me.RadMenuItem33 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem33.Name = "RadMenuItem33"
        Me.RadMenuItem34 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem34.Name = "RadMenuItem34"
        Me.RadMenuItem35 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem35.Name = "RadMenuItem35"
        Me.RadMenuItem36 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem36.Name = "RadMenuItem36"
        Me.RadMenuItem37 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem37.Name = "RadMenuItem37"
        Me.RadMenuItem38 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem38.Name = "RadMenuItem38"
        Me.RadMenuItem39 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem39.Name = "RadMenuItem39"
        Me.RadMenuItem40 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem40.Name = "RadMenuItem40"
        Me.RadMenuItem41 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem41.Name = "RadMenuItem41"
        Me.RadMenuItem42 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem42.Name = "RadMenuItem42"
        Me.RadMenuItem43 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem43.Name = "RadMenuItem43"
        Me.RadMenuItem44 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem44.Name = "RadMenuItem44"
        Me.RadMenuItem45 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem45.Name = "RadMenuItem45"
        Me.RadMenuItem46 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem46.Name = "RadMenuItem46"
        Me.RadMenuItem47 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem47.Name = "RadMenuItem47"
        Me.RadMenuItem48 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem48.Name = "RadMenuItem48"
        Me.RadMenuItem49 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem49.Name = "RadMenuItem49"
        Me.RadMenuItem50 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem50.Name = "RadMenuItem50"
        Me.RadMenuItem51 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem51.Name = "RadMenuItem51"
        Me.RadMenuItem52 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem52.Name = "RadMenuItem52"
        Me.RadMenuItem53 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem53.Name = "RadMenuItem53"
        Me.RadMenuItem54 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem54.Name = "RadMenuItem54"
        Me.RadMenuItem55 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem55.Name = "RadMenuItem55"
        Me.RadMenuItem56 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem56.Name = "RadMenuItem56"
        Me.RadMenuItem57 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem57.Name = "RadMenuItem57"
        Me.RadMenuItem58 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem58.Name = "RadMenuItem58"
        Me.RadMenuItem59 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem59.Name = "RadMenuItem59"
        Me.RadMenuItem60 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem60.Name = "RadMenuItem60"
        Me.RadMenuItem61 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem61.Name = "RadMenuItem61"
        Me.RadMenuItem62 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem62.Name = "RadMenuItem62"
        Me.RadMenuItem63 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem63.Name = "RadMenuItem63"
        Me.RadMenuItem64 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem64.Name = "RadMenuItem64"
        Me.RadMenuItem65 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem65.Name = "RadMenuItem65"
        Me.RadMenuItem66 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem66.Name = "RadMenuItem66"
        Me.RadMenuItem67 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem67.Name = "RadMenuItem67"
        Me.RadMenuItem68 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem68.Name = "RadMenuItem68"
        Me.RadMenuItem69 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem69.Name = "RadMenuItem69"
        Me.RadMenuItem70 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem70.Name = "RadMenuItem70"
        Me.RadMenuItem71 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem71.Name = "RadMenuItem71"
        Me.RadMenuItem72 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem72.Name = "RadMenuItem72"
        Me.RadMenuItem73 = New Telerik.WinControls.UI.RadMenuItem() : Me.RadMenuItem73.Name = "RadMenuItem73"
        Me.MnuCreateOrg = New Telerik.WinControls.UI.RadMenuItem() : Me.MnuCreateOrg.Name = "MnuCreateOrg"
        Me.MnuEditOrg = New Telerik.WinControls.UI.RadMenuItem() : Me.MnuEditOrg.Name = "MnuEditOrg"
        Me.MnuRegister = New Telerik.WinControls.UI.RadMenuItem() : Me.MnuRegister.Name = "MnuRegister"
        Me.MnuSupport = New Telerik.WinControls.UI.RadMenuItem() : Me.MnuSupport.Name = "MnuSupport"
        Me.SepRegister = New Telerik.WinControls.UI.RadMenuItem() : Me.SepRegister.Name = "SepRegister"
        Me.SepSupport = New Telerik.WinControls.UI.RadMenuItem() : Me.SepSupport.Name = "SepSupport"
        Me.mnuHome = New Telerik.WinControls.UI.RadMenuItem() : Me.mnuHome.Name = "mnuHome"
        Me.MnuChallan24Q = New Telerik.WinControls.UI.RadMenuItem() : Me.MnuChallan24Q.Name = "MnuChallan24Q"
        Me.RadDock1 = New Telerik.WinControls.UI.Docking.RadDock()
        Me.ToolTabStrip1 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolWindow1 = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.DocumentContainer1 = New Telerik.WinControls.UI.Docking.DocumentContainer()
        Me.DocumentTabStrip1 = New Telerik.WinControls.UI.Docking.DocumentTabStrip()
        Me.DocumentWindow1 = New Telerik.WinControls.UI.Docking.DocumentWindow()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView()
        Me.PageOrg = New Telerik.WinControls.UI.RadPageViewPage("Organisation")
        Me.Page24Q = New Telerik.WinControls.UI.RadPageViewPage("Form No. 24Q (Salary)")
        Me.Page26Q = New Telerik.WinControls.UI.RadPageViewPage("Form No. 26Q (Other Than Salary)")
        Me.Page27Q = New Telerik.WinControls.UI.RadPageViewPage("Form No. 27Q (Non Resident)")
        Me.Page27EQ = New Telerik.WinControls.UI.RadPageViewPage("Form No. 27EQ (TCS)")
        Me.PageGen = New Telerik.WinControls.UI.RadPageViewPage("Generate Return")
        Me.PageData = New Telerik.WinControls.UI.RadPageViewPage("Deductee Master")
        Me.PageFDCal = New Telerik.WinControls.UI.RadPageViewPage("FD Interest")
        Me.PageReports = New Telerik.WinControls.UI.RadPageViewPage("Reports")
        Me.PageHelp = New Telerik.WinControls.UI.RadPageViewPage("Help")
        Dim Page15GH As New Telerik.WinControls.UI.RadPageViewPage("Form 15G / 15H")
        Me.PageExit = New Telerik.WinControls.UI.RadPageViewPage("Exit")
        Me.RadTreeView1 = New Telerik.WinControls.UI.RadTreeView()
        Me.RadTreeView2 = New Telerik.WinControls.UI.RadTreeView()
        Me.RadTreeView3 = New Telerik.WinControls.UI.RadTreeView()
        Me.RadTreeView4 = New Telerik.WinControls.UI.RadTreeView()
        Me.RadTreeView5 = New Telerik.WinControls.UI.RadTreeView()
        Me.RadTreeView6 = New Telerik.WinControls.UI.RadTreeView()
        Me.RadTreeView7 = New Telerik.WinControls.UI.RadTreeView()
        Me.RadTreeView8 = New Telerik.WinControls.UI.RadTreeView()
        Me.RadTreeView9 = New Telerik.WinControls.UI.RadTreeView()
        Me.RadTreeView10 = New Telerik.WinControls.UI.RadTreeView()
        Me.RadTreeView11 = New Telerik.WinControls.UI.RadTreeView()
        Me.PnlMain = New Telerik.WinControls.UI.RadPanel()
        Me.lblWait = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.RadThemeManager1 = New Telerik.WinControls.RadThemeManager()
        Me.SuspendLayout()
        '
        'RadStatusStrip1: year, quarter, deductee PAN, demo / update notice, version
        '
        Me.RadStatusStrip1.Name = "RadStatusStrip1"
        Me.RadStatusStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RadStatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RadLabelElement1, Me.lblFinYearValue, Me.CommandBarSeparator1, Me.lblQuarter, Me.CommandBarSeparator2,
            Me.RadLabelElement2, Me.LblDeducteesPANValue, Me.CommandBarSeparator3, Me.DemoBar, Me.DemoLabel, Me.CommandBarSeparator4, Me.lblVer, Me.CommandBarSeparator5})
        Me.RadLabelElement1.Name = "RadLabelElement1" : Me.RadLabelElement1.Text = "Period :"
        Me.lblFinYearValue.Name = "lblFinYearValue"
        Me.lblQuarter.Name = "lblQuarter"
        Me.RadLabelElement2.Name = "RadLabelElement2" : Me.RadLabelElement2.Text = "Deductee PAN :"
        Me.LblDeducteesPANValue.Name = "LblDeducteesPANValue"
        Me.CommandBarSeparator1.Name = "CommandBarSeparator1" : Me.CommandBarSeparator2.Name = "CommandBarSeparator2"
        Me.CommandBarSeparator3.Name = "CommandBarSeparator3" : Me.CommandBarSeparator4.Name = "CommandBarSeparator4"
        Me.CommandBarSeparator5.Name = "CommandBarSeparator5"
        Me.DemoBar.Name = "DemoBar" : Me.DemoBar.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Me.DemoLabel.Name = "DemoLabel" : Me.DemoLabel.Text = "Demo Version" : Me.DemoLabel.ForeColor = System.Drawing.Color.Red
        Me.DemoLabel.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Me.lblVer.Name = "lblVer"
        '
        'RadMenu2: the same actions as the trees
        '
        Me.RadMenu2.Name = "RadMenu2"
        Me.RadMenu2.Dock = System.Windows.Forms.DockStyle.Top
        Dim menus As Object()() = {
            ({Me.RadMenuItem1, "&Organisation", Me.MnuCreateOrg, "Create Organisation", Me.MnuEditOrg, "Edit Organisation", Me.RadMenuItem4, "Delete Organisation",
                Me.RadMenuItem67, "Group Master", Me.mnuHome, "Home (Switch Organisation)", Me.RadMenuItem68, "Exit"}),
            ({Me.RadMenuItem5, "Form 24Q", Me.MnuChallan24Q, "Challan Details", Me.RadMenuItem7, "Annexure I (Deductee Details)", Me.RadMenuItem8, "Annexure II (Salary Details)",
                Me.RadMenuItem9, "Report Form No. 24Q", Me.RadMenuItem10, "Report Form 16"}),
            ({Me.RadMenuItem13, "Form 26Q", Me.RadMenuItem14, "Challan Details", Me.RadMenuItem15, "Annexure (Deductee Details)", Me.RadMenuItem16, "Report Form No. 26Q",
                Me.RadMenuItem18, "Report Form 16A"}),
            ({Me.RadMenuItem20, "Form 27Q", Me.RadMenuItem21, "Challan Details", Me.RadMenuItem22, "Annexure (Deductee Details)", Me.RadMenuItem23, "Report Form No. 27Q",
                Me.RadMenuItem24, "Report Form 16A"}),
            ({Me.RadMenuItem26, "Form 27EQ", Me.RadMenuItem27, "Challan Details", Me.RadMenuItem28, "Annexure (Collectee Details)", Me.RadMenuItem29, "Report Form No. 27EQ",
                Me.RadMenuItem30, "Report Form 27D"}),
            ({Me.RadMenuItem32, "&Generate", Me.RadMenuItem33, "Generate 24Q", Me.RadMenuItem34, "Generate 26Q", Me.RadMenuItem35, "Generate 27Q", Me.RadMenuItem36, "Generate 27EQ"}),
            ({Me.RadMenuItem38, "&Data", Me.RadMenuItem39, "Payee / Deductee Details"}),
            ({Me.RadMenuItem41, "&Reports", Me.RadMenuItem42, "List of Deductees", Me.RadMenuItem43, "Deductees not intimating PAN", Me.RadMenuItem44, "Letter to Payee for PAN",
                Me.RadMenuItem45, "Blank Forms", Me.RadMenuItem46, "Details of Transactions", Me.RadMenuItemExemptDeductionReport, "Exempt / Deduction Report"}),
            ({Me.RadMenuItem48, "&Help", Me.RadMenuItem49, "Help Manual", Me.RadMenuItem65, "Web Links", Me.RadMenuItem69, "Other Tools", Me.MnuSupport, "Support", Me.SepSupport, "-",
                Me.MnuRegister, "Register", Me.SepRegister, "-"}),
            ({Me.RadMenuItem65, "", Me.RadMenuItem50, "Search AO (PAN)", Me.RadMenuItem51, "Search AO (TAN)", Me.RadMenuItem52, "BSR Codes (RBI)", Me.RadMenuItem53, "TIN Facilitation Centres",
                Me.RadMenuItem54, "Verify PAN", Me.RadMenuItem55, "STD Codes", Me.RadMenuItem56, "IFSC Codes", Me.RadMenuItem57, "CSI Download", Me.RadMenuItem58, "Form 16 Download (TRACES)",
                Me.RadMenuItem59, "Form 16A Download (TRACES)", Me.RadMenuItem60, "PDF Generator", Me.RadMenuItem61, "TDS / TCS Credit", Me.RadMenuItem62, "Know your AO",
                Me.RadMenuItem63, "Tax Calculator", Me.RadMenuItem64, "Form 49B"}),
            ({Me.RadMenuItem69, "", Me.RadMenuItem70, "Calculator", Me.RadMenuItem71, "Notepad"})}
        For Each m As Object() In menus
            If CStr(m(1)) <> "" Then m(0).Text = m(1) : Me.RadMenu2.Items.Add(CType(m(0), System.Windows.Forms.ToolStripItem))
            For i As Integer = 2 To m.Length - 1 Step 2
                m(i).Text = m(i + 1)
                CType(m(0), Telerik.WinControls.UI.RadMenuItem).Items.Add(CType(m(i), System.Windows.Forms.ToolStripItem))
            Next
        Next
        ' The remaining declared items have no action of their own: kept, hidden, under the Help menu.
        For Each mi As Telerik.WinControls.UI.RadMenuItem In {Me.RadMenuItem2, Me.RadMenuItem6, Me.RadMenuItem11, Me.RadMenuItem12, Me.RadMenuItem17, Me.RadMenuItem19, Me.RadMenuItem25,
                Me.RadMenuItem31, Me.RadMenuItem37, Me.RadMenuItem40, Me.RadMenuItem47, Me.RadMenuItem66, Me.RadMenuItem72, Me.RadMenuItem73}
            mi.Text = mi.Name : mi.Available = False
            Me.RadMenuItem48.Items.Add(mi)
        Next
        For Each mi As Telerik.WinControls.UI.RadMenuItem In {Me.MnuSupport, Me.SepSupport, Me.MnuRegister, Me.SepRegister}
            mi.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Next
        '
        'RadDock1: the tool window (left) holds the page strip, the document window holds PnlMain
        '
        Me.RadDock1.Name = "RadDock1"
        Me.RadDock1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadDock1.MainDocumentContainer = Me.DocumentContainer1
        Me.RadDock1.Controls.Add(Me.DocumentContainer1)
        Me.RadDock1.Controls.Add(Me.ToolTabStrip1)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        Me.ToolTabStrip1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolTabStrip1.Width = 290
        Me.ToolTabStrip1.Controls.Add(Me.ToolWindow1)
        Me.ToolWindow1.Name = "ToolWindow1"
        Me.ToolWindow1.Text = "Menu"
        Me.ToolWindow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolWindow1.Controls.Add(Me.RadPanel1)
        Me.DocumentContainer1.Name = "DocumentContainer1"
        Me.DocumentContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DocumentContainer1.Controls.Add(Me.DocumentTabStrip1)
        Me.DocumentTabStrip1.Name = "DocumentTabStrip1"
        Me.DocumentTabStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DocumentTabStrip1.Controls.Add(Me.DocumentWindow1)
        Me.DocumentWindow1.Name = "DocumentWindow1"
        Me.DocumentWindow1.Text = "Return"
        Me.DocumentWindow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DocumentWindow1.Controls.Add(Me.PnlMain)
        '
        'RadPanel1 / RadPageView1: one page per area, each holding its tree; Exit acts as a button
        '
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Controls.Add(Me.RadPageView1)
        Me.RadPageView1.Name = "RadPageView1"
        Me.RadPageView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView1.Multiline = True
        Me.RadPageView1.Controls.AddRange(New System.Windows.Forms.Control() {Me.PageOrg, Me.Page24Q, Me.Page26Q, Me.Page27Q, Me.Page27EQ, Me.PageGen, Me.PageFDCal, Me.PageData,
            Me.PageReports, Me.PageHelp, Page15GH, Me.PageExit})
        Dim trees As Object()() = {
            ({Me.PageOrg, Me.RadTreeView4, "NodeCreateOrg", "Create Organisation", "NodeHome", "Home (Switch Organisation)", "NodeEditOrg", "Edit Organisation",
                "NodeRemOrg", "Delete Organisation", "NodeGrpMaster", "Group Master"}),
            ({Me.Page24Q, Me.RadTreeView5, "ChlDet24Q", "Challan Details", "NodeAnnI", "Annexure I (Deductee Details)", "NodeAnnII", "Annexure II (Salary Details)",
                "NodeAnnIII", "Annexure III (Pension Details)", "NodeRep24Q", "Report Form No. 24Q", "NodeRep16", "Report Form 16", "Node12Ba", "Form 12BA",
                "NodeExemptDeductionReport", "Exempt / Deduction Report", "NodeMTR", "Monthly Tax Deduction Schedule", "NodeSumaryTaxDedEmp", "Summary of Tax Deducted from Employees"}),
            ({Me.Page26Q, Me.RadTreeView6, "ChlDet26Q", "Challan Details", "NodeAnnI", "Annexure (Deductee Details)", "NodeRep26Q", "Report Form No. 26Q", "NodeRep16a", "Report Form 16A"}),
            ({Me.Page27Q, Me.RadTreeView7, "ChlDet27Q", "Challan Details", "NodeAnnI", "Annexure (Deductee Details)", "NodeRep27Q", "Report Form No. 27Q", "NodeRep16a", "Report Form 16A"}),
            ({Me.Page27EQ, Me.RadTreeView8, "ChlDet27EQ", "Challan Details", "NodeAnnI", "Annexure (Collectee Details)", "NodeRep27EQ", "Report Form No. 27EQ", "NodeRep27d", "Report Form 27D"}),
            ({Me.PageGen, Me.RadTreeView1, "NodeRep24Q", "Generate 24Q", "NodeRep26Q", "Generate 26Q", "NodeRep27Q", "Generate 27Q", "NodeRep27EQ", "Generate 27EQ"}),
            ({Me.PageFDCal, Me.RadTreeView9, "NodeFDIUsers", "FD Interest Users"}),
            ({Me.PageFDCal, Me.RadTreeView10, "NodeFDICal", "FD Interest Calculation"}),
            ({Me.PageData, Me.RadTreeView2, "NodeData", "Payee / Deductee Details"}),
            ({Me.PageReports, Me.RadTreeView3, "NodeListPayee", "List of Deductees", "NodeIntPan", "Deductees not intimating PAN", "NodeLetterPan", "Letter to Payee for PAN",
                "NodeBlankForm", "Blank Forms", "NodeDetTran", "Details of Transactions", "NodeDetRep", "Detailed Report", "Node10Rep", "Form 10 Report"}),
            ({Me.PageHelp, Me.RadTreeView11, "NodeManual", "Help Manual", "NodeRatesChart", "Rate Charts", "NodeCircular", "Notifications"})}
        For Each t As Object() In trees
            Dim tv As Telerik.WinControls.UI.RadTreeView = CType(t(1), Telerik.WinControls.UI.RadTreeView)
            For i As Integer = 2 To t.Length - 1 Step 2
                tv.Nodes.Add(New Telerik.WinControls.UI.RadTreeNode(CStr(t(i + 1))) With {.Name = CStr(t(i)), .ToolTipText = CStr(t(i + 1))})
            Next
            tv.Dock = If(tv Is Me.RadTreeView10, System.Windows.Forms.DockStyle.Bottom, System.Windows.Forms.DockStyle.Fill)
            CType(t(0), System.Windows.Forms.Control).Controls.Add(tv)
        Next
        Page15GH.Name = "Page15GH"
        Me.PageOrg.Name = "PageOrg" : Me.Page24Q.Name = "Page24Q" : Me.Page26Q.Name = "Page26Q" : Me.Page27Q.Name = "Page27Q" : Me.Page27EQ.Name = "Page27EQ"
        Me.PageGen.Name = "PageGen" : Me.PageFDCal.Name = "PageFDCal" : Me.PageData.Name = "PageData" : Me.PageReports.Name = "PageReports"
        Me.PageHelp.Name = "PageHelp" : Me.PageExit.Name = "PageExit"
        Me.RadTreeView1.Name = "RadTreeView1" : Me.RadTreeView2.Name = "RadTreeView2" : Me.RadTreeView3.Name = "RadTreeView3" : Me.RadTreeView4.Name = "RadTreeView4"
        Me.RadTreeView5.Name = "RadTreeView5" : Me.RadTreeView6.Name = "RadTreeView6" : Me.RadTreeView7.Name = "RadTreeView7" : Me.RadTreeView8.Name = "RadTreeView8"
        Me.RadTreeView9.Name = "RadTreeView9" : Me.RadTreeView10.Name = "RadTreeView10" : Me.RadTreeView11.Name = "RadTreeView11"
        Me.RadTreeView10.Height = 60
        '
        'PnlMain: hosts the forms opened from the trees; lblWait shows while a screen is loading
        '
        Me.PnlMain.Name = "PnlMain"
        Me.PnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlMain.Controls.Add(Me.lblWait)
        Me.PnlMain.Controls.Add(Me.PictureBox1)
        Me.PnlMain.Controls.Add(Me.PictureBox2)
        Me.lblWait.Name = "lblWait"
        Me.lblWait.Text = "Please wait..."
        Me.lblWait.AutoSize = True
        Me.lblWait.Location = New System.Drawing.Point(20, 20)
        Me.lblWait.Visible = False
        Me.PictureBox1.Name = "PictureBox1" : Me.PictureBox1.Visible = False : Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.Name = "PictureBox2" : Me.PictureBox2.Visible = False : Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        '
        'Timers: Timer1 for the demo notice, Timer2 opens the Form 16 list after the page has shown
        '
        Me.Timer1.Interval = 500
        Me.Timer2.Interval = 500
        '
        'FrmRegular
        '
        Me.ClientSize = New System.Drawing.Size(1180, 680)
        Me.Controls.Add(Me.RadDock1)
        Me.Controls.Add(Me.RadMenu2)
        Me.Controls.Add(Me.RadStatusStrip1)
        Me.MainMenuStrip = Me.RadMenu2
        Me.KeyPreview = True
        Me.Name = "FrmRegular"
        Me.Text = "FrmRegular"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents RadStatusStrip1 As Telerik.WinControls.UI.RadStatusStrip
    Friend WithEvents RadLabelElement1 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents lblFinYearValue As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator2 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents CommandBarSeparator1 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents lblQuarter As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator3 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents RadLabelElement2 As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents CommandBarSeparator4 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents LblDeducteesPANValue As Telerik.WinControls.UI.RadLabelElement
    Friend WithEvents RadMenuItem12 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem17 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents MnuCreateOrg As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents mnuHome As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents MnuEditOrg As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem4 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents MnuChallan24Q As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem7 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem8 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem9 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem10 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem5 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem11 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem13 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem14 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem15 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem16 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem18 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem19 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Public WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents PageExit As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageHelp As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageReports As Telerik.WinControls.UI.RadPageViewPage
    Private WithEvents RadTreeView3 As Telerik.WinControls.UI.RadTreeView
    Friend WithEvents PageData As Telerik.WinControls.UI.RadPageViewPage
    Private WithEvents RadTreeView2 As Telerik.WinControls.UI.RadTreeView
    Friend WithEvents PageGen As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents Page27EQ As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents Page27Q As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents Page24Q As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents PageOrg As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents Page26Q As Telerik.WinControls.UI.RadPageViewPage
    Private WithEvents RadTreeView4 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView5 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView7 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView6 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView1 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents RadTreeView8 As Telerik.WinControls.UI.RadTreeView
End Class

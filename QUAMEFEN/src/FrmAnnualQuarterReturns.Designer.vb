<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnnualQuarterReturns
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlFind As System.Windows.Forms.Panel
    Friend WithEvents pnlAcknowledgement As Telerik.WinControls.UI.RadPanel
    Friend WithEvents gbAcknowledgement As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents butCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents butOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtFourthQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtThirdQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtSecondQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFirstQ As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblSecond As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblFirst As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents cmbAndOr As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents btnFind As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmbfinddata2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbfinddata1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtfinddata2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtfinddata1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents cmbwhere2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbwhere1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbField2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbField1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents TlsCmbQuarter As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents ToolStripLabel3 As Telerik.WinControls.UI.CommandBarLabel
    Friend WithEvents tlscmbAnnualOtherSection As Telerik.WinControls.UI.CommandBarDropDownList
    Friend WithEvents tlsBtnAnnualPrint As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnAnnualPrint2 As Telerik.WinControls.UI.CommandBarDropDownButton
    Friend WithEvents PrintForSelectedEmployeesToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents PrintForAllEmployeesToolStripMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents tlsBtnAcknowledgment As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton3 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents tlsBtnAnnualClose As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents dgGridViewOrgEmp As Telerik.WinControls.UI.RadGridView
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlFind = New System.Windows.Forms.Panel()
        Me.pnlAcknowledgement = New Telerik.WinControls.UI.RadPanel()
        Me.gbAcknowledgement = New Telerik.WinControls.UI.RadGroupBox()
        Me.butCancel = New Telerik.WinControls.UI.RadButton()
        Me.butOk = New Telerik.WinControls.UI.RadButton()
        Me.txtFourthQ = New Telerik.WinControls.UI.RadTextBox()
        Me.txtThirdQ = New Telerik.WinControls.UI.RadTextBox()
        Me.txtSecondQ = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFirstQ = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.lblSecond = New Telerik.WinControls.UI.RadLabel()
        Me.lblFirst = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.cmbAndOr = New Telerik.WinControls.UI.RadDropDownList()
        Me.btnFind = New Telerik.WinControls.UI.RadButton()
        Me.cmbfinddata2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbfinddata1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtfinddata2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtfinddata1 = New Telerik.WinControls.UI.RadTextBox()
        Me.cmbwhere2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbwhere1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbField2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbField1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.TlsCmbQuarter = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.ToolStripLabel3 = New Telerik.WinControls.UI.CommandBarLabel()
        Me.tlscmbAnnualOtherSection = New Telerik.WinControls.UI.CommandBarDropDownList()
        Me.tlsBtnAnnualPrint = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnAnnualPrint2 = New Telerik.WinControls.UI.CommandBarDropDownButton()
        Me.PrintForSelectedEmployeesToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.PrintForAllEmployeesToolStripMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.tlsBtnAcknowledgment = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.tlsBtnAnnualClose = New Telerik.WinControls.UI.CommandBarButton()
        Me.dgGridViewOrgEmp = New Telerik.WinControls.UI.RadGridView()
        Me.SuspendLayout()
        Me.pnlFind.Name = "pnlFind"
        Me.pnlAcknowledgement.Name = "pnlAcknowledgement"
        Me.gbAcknowledgement.Text = "Provisional Receipt Numbers"
        Me.gbAcknowledgement.Name = "gbAcknowledgement"
        Me.butCancel.Text = "Cancel"
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(90, 26)
        Me.butOk.Text = "Ok"
        Me.butOk.Name = "butOk"
        Me.butOk.Size = New System.Drawing.Size(90, 26)
        Me.txtFourthQ.Name = "txtFourthQ"
        Me.txtFourthQ.Size = New System.Drawing.Size(160, 22)
        Me.txtThirdQ.Name = "txtThirdQ"
        Me.txtThirdQ.Size = New System.Drawing.Size(160, 22)
        Me.txtSecondQ.Name = "txtSecondQ"
        Me.txtSecondQ.Size = New System.Drawing.Size(160, 22)
        Me.txtFirstQ.Name = "txtFirstQ"
        Me.txtFirstQ.Size = New System.Drawing.Size(160, 22)
        Me.Label4.Text = "Quarter 4"
        Me.Label4.Name = "Label4"
        Me.Label4.AutoSize = True
        Me.Label3.Text = "Quarter 3"
        Me.Label3.Name = "Label3"
        Me.Label3.AutoSize = True
        Me.lblSecond.Text = "Quarter 2"
        Me.lblSecond.Name = "lblSecond"
        Me.lblSecond.AutoSize = True
        Me.lblFirst.Text = "Quarter 1"
        Me.lblFirst.Name = "lblFirst"
        Me.lblFirst.AutoSize = True
        Me.GroupBox1.Text = "Find"
        Me.GroupBox1.Name = "GroupBox1"
        Me.cmbAndOr.Name = "cmbAndOr"
        Me.cmbAndOr.Size = New System.Drawing.Size(160, 22)
        Me.btnFind.Text = "Find"
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(90, 26)
        Me.cmbfinddata2.Name = "cmbfinddata2"
        Me.cmbfinddata2.Size = New System.Drawing.Size(160, 22)
        Me.cmbfinddata1.Name = "cmbfinddata1"
        Me.cmbfinddata1.Size = New System.Drawing.Size(160, 22)
        Me.txtfinddata2.Name = "txtfinddata2"
        Me.txtfinddata2.Size = New System.Drawing.Size(160, 22)
        Me.txtfinddata1.Name = "txtfinddata1"
        Me.txtfinddata1.Size = New System.Drawing.Size(160, 22)
        Me.cmbwhere2.Name = "cmbwhere2"
        Me.cmbwhere2.Size = New System.Drawing.Size(160, 22)
        Me.cmbwhere1.Name = "cmbwhere1"
        Me.cmbwhere1.Size = New System.Drawing.Size(160, 22)
        Me.cmbField2.Name = "cmbField2"
        Me.cmbField2.Size = New System.Drawing.Size(160, 22)
        Me.cmbField1.Name = "cmbField1"
        Me.cmbField1.Size = New System.Drawing.Size(160, 22)
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.TlsCmbQuarter.Name = "TlsCmbQuarter"
        Me.ToolStripLabel3.Text = "Section"
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.tlscmbAnnualOtherSection.Name = "tlscmbAnnualOtherSection"
        Me.tlsBtnAnnualPrint.Text = "Print"
        Me.tlsBtnAnnualPrint.Name = "tlsBtnAnnualPrint"
        Me.tlsBtnAnnualPrint2.Text = "Print"
        Me.tlsBtnAnnualPrint2.Name = "tlsBtnAnnualPrint2"
        Me.PrintForSelectedEmployeesToolStripMenuItem.Text = "Print For Selected Employees"
        Me.PrintForSelectedEmployeesToolStripMenuItem.Name = "PrintForSelectedEmployeesToolStripMenuItem"
        Me.PrintForAllEmployeesToolStripMenuItem.Text = "Print For All Employees"
        Me.PrintForAllEmployeesToolStripMenuItem.Name = "PrintForAllEmployeesToolStripMenuItem"
        Me.tlsBtnAcknowledgment.Text = "Acknowledgement"
        Me.tlsBtnAcknowledgment.Name = "tlsBtnAcknowledgment"
        Me.ToolStripButton1.Text = "Find"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton3.Text = "TRACES PDF Converter"
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton2.Text = "Form 16A NSDL Files"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.tlsBtnAnnualClose.Text = "Close"
        Me.tlsBtnAnnualClose.Name = "tlsBtnAnnualClose"
        Me.dgGridViewOrgEmp.Name = "dgGridViewOrgEmp"
        Me.dgGridViewOrgEmp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.dgGridViewOrgEmp)
        Dim flow1 As New System.Windows.Forms.FlowLayoutPanel()
        flow1.AutoSize = True
        flow1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFind.AutoSize = True
        Me.pnlFind.MinimumSize = New System.Drawing.Size(200, 40)
        flow1.Controls.Add(Me.pnlFind)
        Me.pnlAcknowledgement.Size = New System.Drawing.Size(750, 130)
        flow1.Controls.Add(Me.pnlAcknowledgement)
        Me.Controls.Add(flow1)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFind.Controls.Add(Me.GroupBox1)
        Me.gbAcknowledgement.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAcknowledgement.Controls.Add(Me.gbAcknowledgement)
        For Each c As System.Windows.Forms.Control In New System.Windows.Forms.Control() {Me.lblFirst, Me.txtFirstQ, Me.lblSecond, Me.txtSecondQ, Me.Label3, Me.txtThirdQ, Me.Label4, Me.txtFourthQ, Me.butOk, Me.butCancel} : Me.gbAcknowledgement.Controls.Add(c) : Next
        Me.lblFirst.Location = New System.Drawing.Point(10, 27)
        Me.txtFirstQ.Location = New System.Drawing.Point(180, 25)
        Me.lblSecond.Location = New System.Drawing.Point(390, 27)
        Me.txtSecondQ.Location = New System.Drawing.Point(560, 25)
        Me.Label3.Location = New System.Drawing.Point(10, 57)
        Me.txtThirdQ.Location = New System.Drawing.Point(180, 55)
        Me.Label4.Location = New System.Drawing.Point(390, 57)
        Me.txtFourthQ.Location = New System.Drawing.Point(560, 55)
        Me.butOk.Location = New System.Drawing.Point(10, 88)
        Me.butCancel.Location = New System.Drawing.Point(390, 88)
        Dim flow3 As New System.Windows.Forms.FlowLayoutPanel()
        flow3.AutoSize = True
        flow3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow3.Dock = System.Windows.Forms.DockStyle.Fill
        flow3.Controls.Add(Me.cmbAndOr)
        flow3.Controls.Add(Me.btnFind)
        flow3.Controls.Add(Me.cmbfinddata2)
        flow3.Controls.Add(Me.cmbfinddata1)
        flow3.Controls.Add(Me.txtfinddata2)
        flow3.Controls.Add(Me.txtfinddata1)
        flow3.Controls.Add(Me.cmbwhere2)
        flow3.Controls.Add(Me.cmbwhere1)
        flow3.Controls.Add(Me.cmbField2)
        flow3.Controls.Add(Me.cmbField1)
        Me.GroupBox1.Controls.Add(flow3)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.TlsCmbQuarter)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripLabel3)
        Me.CommandBarStripElement1.Items.Add(Me.tlscmbAnnualOtherSection)
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnAnnualPrint)
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnAnnualPrint2)
        Me.tlsBtnAnnualPrint2.Items.Add(Me.PrintForSelectedEmployeesToolStripMenuItem)
        Me.tlsBtnAnnualPrint2.Items.Add(Me.PrintForAllEmployeesToolStripMenuItem)
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnAcknowledgment)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton3)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.CommandBarStripElement1.Items.Add(Me.tlsBtnAnnualClose)
        For Each c As Object In {Me.cmbField1, Me.cmbField2} : c.Items.AddRange(New String() {"--Select Field--", "Deductee's Name", "PAN Number", "Deductee's Code", "Deductee's Type"}) : Next
        Me.cmbAndOr.Items.AddRange(New String() {"", "And", "Or"})
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "frmAnnualQuarterReturns"
        Me.Text = "Form 16A / 27D"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class

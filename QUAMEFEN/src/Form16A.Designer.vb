<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form16A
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

    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Comboseries As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Combomonth As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Combosection As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtdate As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtplace As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtDesignation As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPRes As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtwords As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txtq4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtq3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtq2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtq1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label22 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtp2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtp1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEPAN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtNP As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtPAN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTAN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEaddress As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtEname As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTCircle As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Txtaddress As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Txtname As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Txtsr1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotalTaxDeposit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolStripButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents RadPageView1 As Telerik.WinControls.UI.RadPageView
    Friend WithEvents TabPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents TabPage2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents DataGridView16A As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.Comboseries = New Telerik.WinControls.UI.RadDropDownList()
        Me.Combomonth = New Telerik.WinControls.UI.RadDropDownList()
        Me.Combosection = New Telerik.WinControls.UI.RadDropDownList()
        Me.txtdate = New Telerik.WinControls.UI.RadTextBox()
        Me.txtplace = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDesignation = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPRes = New Telerik.WinControls.UI.RadTextBox()
        Me.txtwords = New Telerik.WinControls.UI.RadTextBox()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.txtq4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtq3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtq2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtq1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.txtp2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtp1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEPAN = New Telerik.WinControls.UI.RadTextBox()
        Me.txtNP = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPAN = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTAN = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEaddress = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEname = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTCircle = New Telerik.WinControls.UI.RadTextBox()
        Me.Txtaddress = New Telerik.WinControls.UI.RadTextBox()
        Me.Txtname = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Txtsr1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTotalTaxDeposit = New Telerik.WinControls.UI.RadTextBox()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.ToolStripButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.RadPageView1 = New Telerik.WinControls.UI.RadPageView()
        Me.TabPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.TabPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.DataGridView16A = New Telerik.WinControls.UI.RadGridView()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.SuspendLayout()
        Me.GroupBox1.Text = "Group Box1"
        Me.GroupBox1.Name = "GroupBox1"
        Me.Label13.Text = "Label13"
        Me.Label13.Name = "Label13"
        Me.Label13.AutoSize = True
        Me.Label12.Text = "Label12"
        Me.Label12.Name = "Label12"
        Me.Label12.AutoSize = True
        Me.Label11.Text = "Label11"
        Me.Label11.Name = "Label11"
        Me.Label11.AutoSize = True
        Me.Comboseries.Name = "Comboseries"
        Me.Comboseries.Size = New System.Drawing.Size(160, 22)
        Me.Combomonth.Name = "Combomonth"
        Me.Combomonth.Size = New System.Drawing.Size(160, 22)
        Me.Combosection.Name = "Combosection"
        Me.Combosection.Size = New System.Drawing.Size(160, 22)
        Me.txtdate.Name = "txtdate"
        Me.txtdate.Size = New System.Drawing.Size(160, 22)
        Me.txtplace.Name = "txtplace"
        Me.txtplace.Size = New System.Drawing.Size(160, 22)
        Me.txtDesignation.Name = "txtDesignation"
        Me.txtDesignation.Size = New System.Drawing.Size(160, 22)
        Me.txtPRes.Name = "txtPRes"
        Me.txtPRes.Size = New System.Drawing.Size(160, 22)
        Me.txtwords.Name = "txtwords"
        Me.txtwords.Size = New System.Drawing.Size(160, 22)
        Me.Label18.Text = "Label18"
        Me.Label18.Name = "Label18"
        Me.Label18.AutoSize = True
        Me.Label17.Text = "Label17"
        Me.Label17.Name = "Label17"
        Me.Label17.AutoSize = True
        Me.Label16.Text = "Label16"
        Me.Label16.Name = "Label16"
        Me.Label16.AutoSize = True
        Me.Label15.Text = "Label15"
        Me.Label15.Name = "Label15"
        Me.Label15.AutoSize = True
        Me.Label14.Text = "Label14"
        Me.Label14.Name = "Label14"
        Me.Label14.AutoSize = True
        Me.GroupBox2.Text = "Group Box2"
        Me.GroupBox2.Name = "GroupBox2"
        Me.txtq4.Name = "txtq4"
        Me.txtq4.Size = New System.Drawing.Size(160, 22)
        Me.txtq3.Name = "txtq3"
        Me.txtq3.Size = New System.Drawing.Size(160, 22)
        Me.txtq2.Name = "txtq2"
        Me.txtq2.Size = New System.Drawing.Size(160, 22)
        Me.txtq1.Name = "txtq1"
        Me.txtq1.Size = New System.Drawing.Size(160, 22)
        Me.Label22.Text = "Label22"
        Me.Label22.Name = "Label22"
        Me.Label22.AutoSize = True
        Me.Label21.Text = "Label21"
        Me.Label21.Name = "Label21"
        Me.Label21.AutoSize = True
        Me.Label20.Text = "Label20"
        Me.Label20.Name = "Label20"
        Me.Label20.AutoSize = True
        Me.Label19.Text = "Label19"
        Me.Label19.Name = "Label19"
        Me.Label19.AutoSize = True
        Me.txtp2.Name = "txtp2"
        Me.txtp2.Size = New System.Drawing.Size(160, 22)
        Me.txtp1.Name = "txtp1"
        Me.txtp1.Size = New System.Drawing.Size(160, 22)
        Me.txtEPAN.Name = "txtEPAN"
        Me.txtEPAN.Size = New System.Drawing.Size(160, 22)
        Me.txtNP.Name = "txtNP"
        Me.txtNP.Size = New System.Drawing.Size(160, 22)
        Me.txtPAN.Name = "txtPAN"
        Me.txtPAN.Size = New System.Drawing.Size(160, 22)
        Me.txtTAN.Name = "txtTAN"
        Me.txtTAN.Size = New System.Drawing.Size(160, 22)
        Me.txtEaddress.Name = "txtEaddress"
        Me.txtEaddress.Size = New System.Drawing.Size(160, 22)
        Me.txtEname.Name = "txtEname"
        Me.txtEname.Size = New System.Drawing.Size(160, 22)
        Me.txtTCircle.Name = "txtTCircle"
        Me.txtTCircle.Size = New System.Drawing.Size(160, 22)
        Me.Txtaddress.Name = "Txtaddress"
        Me.Txtaddress.Size = New System.Drawing.Size(160, 22)
        Me.Txtname.Name = "Txtname"
        Me.Txtname.Size = New System.Drawing.Size(160, 22)
        Me.Label10.Text = "Label10"
        Me.Label10.Name = "Label10"
        Me.Label10.AutoSize = True
        Me.Label9.Text = "Label9"
        Me.Label9.Name = "Label9"
        Me.Label9.AutoSize = True
        Me.Label8.Text = "Label8"
        Me.Label8.Name = "Label8"
        Me.Label8.AutoSize = True
        Me.Label7.Text = "Label7"
        Me.Label7.Name = "Label7"
        Me.Label7.AutoSize = True
        Me.Label6.Text = "Label6"
        Me.Label6.Name = "Label6"
        Me.Label6.AutoSize = True
        Me.Label5.Text = "Label5"
        Me.Label5.Name = "Label5"
        Me.Label5.AutoSize = True
        Me.Label4.Text = "Label4"
        Me.Label4.Name = "Label4"
        Me.Label4.AutoSize = True
        Me.Label3.Text = "Label3"
        Me.Label3.Name = "Label3"
        Me.Label3.AutoSize = True
        Me.Label2.Text = "Label2"
        Me.Label2.Name = "Label2"
        Me.Label2.AutoSize = True
        Me.Label1.Text = "Label1"
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        Me.Txtsr1.Name = "Txtsr1"
        Me.Txtsr1.Size = New System.Drawing.Size(160, 22)
        Me.txtTotalTaxDeposit.Name = "txtTotalTaxDeposit"
        Me.txtTotalTaxDeposit.Size = New System.Drawing.Size(160, 22)
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.ToolStripButton1.Text = "Tool Strip Button1"
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton2.Text = "Tool Strip Button2"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.RadPageView1.Name = "RadPageView1"
        Me.TabPage1.Text = "Tab Page1"
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage2.Text = "Tab Page2"
        Me.TabPage2.Name = "TabPage2"
        Me.DataGridView16A.Name = "DataGridView16A"
        Me.RadTitleBar1.Text = "Rad Title Bar1"
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.RadPanel1)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadTitleBar1)
        Dim flow1 As New System.Windows.Forms.FlowLayoutPanel()
        flow1.AutoSize = True
        flow1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow1.Dock = System.Windows.Forms.DockStyle.Fill
        flow1.Controls.Add(Me.Label13)
        flow1.Controls.Add(Me.Label12)
        flow1.Controls.Add(Me.Label11)
        flow1.Controls.Add(Me.Comboseries)
        flow1.Controls.Add(Me.Combomonth)
        flow1.Controls.Add(Me.Combosection)
        flow1.Controls.Add(Me.txtdate)
        flow1.Controls.Add(Me.txtplace)
        flow1.Controls.Add(Me.txtDesignation)
        flow1.Controls.Add(Me.txtPRes)
        flow1.Controls.Add(Me.txtwords)
        flow1.Controls.Add(Me.Label18)
        flow1.Controls.Add(Me.Label17)
        flow1.Controls.Add(Me.Label16)
        flow1.Controls.Add(Me.Label15)
        flow1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(flow1)
        Dim flow2 As New System.Windows.Forms.FlowLayoutPanel()
        flow2.AutoSize = True
        flow2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow2.Dock = System.Windows.Forms.DockStyle.Fill
        flow2.Controls.Add(Me.txtq4)
        flow2.Controls.Add(Me.txtq3)
        flow2.Controls.Add(Me.txtq2)
        flow2.Controls.Add(Me.txtq1)
        flow2.Controls.Add(Me.Label22)
        flow2.Controls.Add(Me.Label21)
        flow2.Controls.Add(Me.Label20)
        flow2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(flow2)
        Dim flow3 As New System.Windows.Forms.FlowLayoutPanel()
        flow3.AutoSize = True
        flow3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.MinimumSize = New System.Drawing.Size(200, 40)
        flow3.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.MinimumSize = New System.Drawing.Size(200, 40)
        flow3.Controls.Add(Me.GroupBox2)
        flow3.Controls.Add(Me.txtp2)
        flow3.Controls.Add(Me.txtp1)
        flow3.Controls.Add(Me.txtEPAN)
        flow3.Controls.Add(Me.txtNP)
        flow3.Controls.Add(Me.txtPAN)
        flow3.Controls.Add(Me.txtTAN)
        flow3.Controls.Add(Me.txtEaddress)
        flow3.Controls.Add(Me.txtEname)
        flow3.Controls.Add(Me.txtTCircle)
        flow3.Controls.Add(Me.Txtaddress)
        flow3.Controls.Add(Me.Txtname)
        flow3.Controls.Add(Me.Label10)
        flow3.Controls.Add(Me.Label9)
        flow3.Controls.Add(Me.Label8)
        flow3.Controls.Add(Me.Label7)
        flow3.Controls.Add(Me.Label6)
        flow3.Controls.Add(Me.Label5)
        flow3.Controls.Add(Me.Label4)
        flow3.Controls.Add(Me.Label3)
        flow3.Controls.Add(Me.Label2)
        flow3.Controls.Add(Me.Label1)
        flow3.Controls.Add(Me.Txtsr1)
        flow3.Controls.Add(Me.txtTotalTaxDeposit)
        Me.TabPage1.Controls.Add(flow3)
        Me.DataGridView16A.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage2.Controls.Add(Me.DataGridView16A)
        Me.RadPageView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Controls.Add(Me.RadPageView1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.RadPageView1.Pages.Add(Me.TabPage1)
        Me.RadPageView1.Pages.Add(Me.TabPage2)
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "Form16A"
        Me.Text = "Form 16A"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class

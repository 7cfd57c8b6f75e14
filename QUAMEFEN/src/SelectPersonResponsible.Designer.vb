<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectPersonResponsible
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

    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txttokenno As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbearlierTokenno As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DataGridViewPersonResponsible As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadCommandBar1 As Telerik.WinControls.UI.RadCommandBar
    Friend WithEvents CommandBarRowElement1 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarStripElement1 As Telerik.WinControls.UI.CommandBarStripElement
    Friend WithEvents ToolstripButtonOK As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ToolStripButton2 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents ChkAutoCsi As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents LinkLabel3 As LinkLabel
    Friend WithEvents GroupRequestType As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents rdChrome As RadioButton
    Friend WithEvents radEdge As RadioButton
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txttokenno = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbearlierTokenno = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.DataGridViewPersonResponsible = New Telerik.WinControls.UI.RadGridView()
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.ToolstripButtonOK = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton2 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ChkAutoCsi = New Telerik.WinControls.UI.RadCheckBox()
        Me.Label5 = New Label()
        Me.LinkLabel1 = New LinkLabel()
        Me.LinkLabel2 = New LinkLabel()
        Me.LinkLabel3 = New LinkLabel()
        Me.GroupRequestType = New Telerik.WinControls.UI.RadGroupBox()
        Me.rdChrome = New RadioButton()
        Me.radEdge = New RadioButton()
        Me.SuspendLayout()
        Me.Label4.Text = "Label4"
        Me.Label4.Name = "Label4"
        Me.Label4.AutoSize = True
        Me.Label3.Text = "Label3"
        Me.Label3.Name = "Label3"
        Me.Label3.AutoSize = True
        Me.Panel1.Name = "Panel1"
        Me.txttokenno.Name = "txttokenno"
        Me.txttokenno.Size = New System.Drawing.Size(160, 22)
        Me.Label2.Text = "Label2"
        Me.Label2.Name = "Label2"
        Me.Label2.AutoSize = True
        Me.CmbearlierTokenno.Name = "CmbearlierTokenno"
        Me.CmbearlierTokenno.Size = New System.Drawing.Size(160, 22)
        Me.Label1.Text = "Label1"
        Me.Label1.Name = "Label1"
        Me.Label1.AutoSize = True
        Me.DataGridViewPersonResponsible.Name = "DataGridViewPersonResponsible"
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.ToolstripButtonOK.Text = "Toolstrip Button OK"
        Me.ToolstripButtonOK.Name = "ToolstripButtonOK"
        Me.ToolStripButton2.Text = "Tool Strip Button2"
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ChkAutoCsi.Text = "Chk Auto Csi"
        Me.ChkAutoCsi.Name = "ChkAutoCsi"
        Me.ChkAutoCsi.AutoSize = True
        Me.Label5.Text = "Label5"
        Me.Label5.Name = "Label5"
        Me.Label5.AutoSize = True
        Me.LinkLabel1.Text = "Link Label1"
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel2.Text = "Link Label2"
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel3.Text = "Link Label3"
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.AutoSize = True
        Me.GroupRequestType.Text = "Group Request Type"
        Me.GroupRequestType.Name = "GroupRequestType"
        Me.rdChrome.Text = "Chrome"
        Me.rdChrome.Name = "rdChrome"
        Me.rdChrome.AutoSize = True
        Me.radEdge.Text = "Edge"
        Me.radEdge.Name = "radEdge"
        Me.radEdge.AutoSize = True
        Me.DataGridViewPersonResponsible.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.DataGridViewPersonResponsible)
        Dim flow1 As New System.Windows.Forms.FlowLayoutPanel()
        flow1.AutoSize = True
        flow1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.AutoSize = True
        Me.Panel1.MinimumSize = New System.Drawing.Size(200, 40)
        flow1.Controls.Add(Me.Panel1)
        Me.Controls.Add(flow1)
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Dim flow2 As New System.Windows.Forms.FlowLayoutPanel()
        flow2.AutoSize = True
        flow2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow2.Dock = System.Windows.Forms.DockStyle.Fill
        flow2.Controls.Add(Me.Label4)
        flow2.Controls.Add(Me.Label3)
        flow2.Controls.Add(Me.txttokenno)
        flow2.Controls.Add(Me.Label2)
        flow2.Controls.Add(Me.CmbearlierTokenno)
        flow2.Controls.Add(Me.Label1)
        flow2.Controls.Add(Me.ChkAutoCsi)
        flow2.Controls.Add(Me.Label5)
        flow2.Controls.Add(Me.LinkLabel1)
        flow2.Controls.Add(Me.LinkLabel2)
        flow2.Controls.Add(Me.LinkLabel3)
        Me.GroupRequestType.AutoSize = True
        Me.GroupRequestType.MinimumSize = New System.Drawing.Size(200, 40)
        flow2.Controls.Add(Me.GroupRequestType)
        Me.Panel1.Controls.Add(flow2)
        Dim flow3 As New System.Windows.Forms.FlowLayoutPanel()
        flow3.AutoSize = True
        flow3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        flow3.Dock = System.Windows.Forms.DockStyle.Fill
        flow3.Controls.Add(Me.rdChrome)
        flow3.Controls.Add(Me.radEdge)
        Me.GroupRequestType.Controls.Add(flow3)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.CommandBarStripElement1.Items.Add(Me.ToolstripButtonOK)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.CmbearlierTokenno.Items.AddRange(New String() {"No", "Yes"})
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "SelectPersonResponsible"
        Me.Text = "Select Person Responsible"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class

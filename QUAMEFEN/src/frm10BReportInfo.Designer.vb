<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm10BReportInfo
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grp24QPlaceDate = New Telerik.WinControls.UI.RadGroupBox()
        Me.cmbquater = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblquater = New Telerik.WinControls.UI.RadLabel()
        Me.btnAuthorisedReportInfoOk = New Telerik.WinControls.UI.RadButton()
        Me.btnAuthorisedReportInfoCancel = New Telerik.WinControls.UI.RadButton()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvAuthorised = New Telerik.WinControls.UI.RadGridView()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.PbarPdf = New System.Windows.Forms.ProgressBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.cmbFormType = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        CType(Me.grp24QPlaceDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp24QPlaceDate.SuspendLayout()
        CType(Me.cmbquater, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblquater, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAuthorisedReportInfoOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAuthorisedReportInfoCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvAuthorised, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAuthorised.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me.cmbFormType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grp24QPlaceDate
        '
        Me.grp24QPlaceDate.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.grp24QPlaceDate.Controls.Add(Me.cmbFormType)
        Me.grp24QPlaceDate.Controls.Add(Me.RadLabel1)
        Me.grp24QPlaceDate.Controls.Add(Me.cmbquater)
        Me.grp24QPlaceDate.Controls.Add(Me.lblquater)
        Me.grp24QPlaceDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp24QPlaceDate.HeaderText = ""
        Me.grp24QPlaceDate.Location = New System.Drawing.Point(6, 129)
        Me.grp24QPlaceDate.Name = "grp24QPlaceDate"
        Me.grp24QPlaceDate.Size = New System.Drawing.Size(639, 68)
        Me.grp24QPlaceDate.TabIndex = 3
        Me.grp24QPlaceDate.TabStop = False
        '
        'cmbquater
        '
        Me.cmbquater.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbquater.Location = New System.Drawing.Point(235, 11)
        Me.cmbquater.Name = "cmbquater"
        Me.cmbquater.Size = New System.Drawing.Size(110, 20)
        Me.cmbquater.TabIndex = 5
        '
        'lblquater
        '
        Me.lblquater.Location = New System.Drawing.Point(184, 12)
        Me.lblquater.Name = "lblquater"
        Me.lblquater.Size = New System.Drawing.Size(45, 18)
        Me.lblquater.TabIndex = 4
        Me.lblquater.Text = "Quarter"
        '
        'btnAuthorisedReportInfoOk
        '
        Me.btnAuthorisedReportInfoOk.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnAuthorisedReportInfoOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAuthorisedReportInfoOk.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuthorisedReportInfoOk.ForeColor = System.Drawing.Color.Black
        Me.btnAuthorisedReportInfoOk.Location = New System.Drawing.Point(447, 4)
        Me.btnAuthorisedReportInfoOk.Name = "btnAuthorisedReportInfoOk"
        Me.btnAuthorisedReportInfoOk.Size = New System.Drawing.Size(87, 23)
        Me.btnAuthorisedReportInfoOk.TabIndex = 3
        Me.btnAuthorisedReportInfoOk.Text = "&Ok"
        '
        'btnAuthorisedReportInfoCancel
        '
        Me.btnAuthorisedReportInfoCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnAuthorisedReportInfoCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAuthorisedReportInfoCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAuthorisedReportInfoCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuthorisedReportInfoCancel.ForeColor = System.Drawing.Color.Black
        Me.btnAuthorisedReportInfoCancel.Location = New System.Drawing.Point(540, 4)
        Me.btnAuthorisedReportInfoCancel.Name = "btnAuthorisedReportInfoCancel"
        Me.btnAuthorisedReportInfoCancel.Size = New System.Drawing.Size(87, 23)
        Me.btnAuthorisedReportInfoCancel.TabIndex = 4
        Me.btnAuthorisedReportInfoCancel.Text = "&Cancel"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(348, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "&Email"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnAuthorisedReportInfoOk)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.btnAuthorisedReportInfoCancel)
        Me.Panel1.Location = New System.Drawing.Point(6, 208)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(639, 29)
        Me.Panel1.TabIndex = 12
        '
        'dgvAuthorised
        '
        Me.dgvAuthorised.BeginEditMode = Telerik.WinControls.RadGridViewBeginEditMode.BeginEditProgrammatically
        Me.dgvAuthorised.Location = New System.Drawing.Point(6, 33)
        Me.dgvAuthorised.MasterTemplate.AllowAddNewRow = False
        Me.dgvAuthorised.MasterTemplate.AllowCellContextMenu = False
        Me.dgvAuthorised.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.dgvAuthorised.MasterTemplate.AllowDeleteRow = False
        Me.dgvAuthorised.MasterTemplate.AllowEditRow = False
        Me.dgvAuthorised.MasterTemplate.EnableAlternatingRowColor = True
        Me.dgvAuthorised.MasterTemplate.EnableGrouping = False
        Me.dgvAuthorised.MasterTemplate.EnableSorting = False
        Me.dgvAuthorised.Name = "dgvAuthorised"
        Me.dgvAuthorised.ShowGroupPanel = False
        Me.dgvAuthorised.Size = New System.Drawing.Size(639, 87)
        Me.dgvAuthorised.TabIndex = 13
        Me.dgvAuthorised.Text = "RadGridView1"
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(657, 30)
        Me.RadTitleBar1.TabIndex = 14
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "Audit Report 10B"
        '
        'PbarPdf
        '
        Me.PbarPdf.Location = New System.Drawing.Point(6, 212)
        Me.PbarPdf.Name = "PbarPdf"
        Me.PbarPdf.Size = New System.Drawing.Size(639, 10)
        Me.PbarPdf.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PbarPdf.TabIndex = 0
        Me.PbarPdf.Visible = False
        '
        'RadPanel1
        '
        Me.RadPanel1.AutoScrollToCurrentControl = False
        Me.RadPanel1.Controls.Add(Me.PbarPdf)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(657, 227)
        Me.RadPanel1.TabIndex = 15
        '
        'cmbFormType
        '
        Me.cmbFormType.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbFormType.Location = New System.Drawing.Point(77, 11)
        Me.cmbFormType.Name = "cmbFormType"
        Me.cmbFormType.Size = New System.Drawing.Size(100, 20)
        Me.cmbFormType.TabIndex = 7
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(14, 12)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(59, 18)
        Me.RadLabel1.TabIndex = 6
        Me.RadLabel1.Text = "Form Type"
        '
        'frm10BReportInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnAuthorisedReportInfoCancel
        Me.ClientSize = New System.Drawing.Size(657, 257)
        Me.Controls.Add(Me.dgvAuthorised)
        Me.Controls.Add(Me.grp24QPlaceDate)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(657, 231)
        Me.Name = "frm10BReportInfo"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Authorised Persons"
        CType(Me.grp24QPlaceDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp24QPlaceDate.ResumeLayout(False)
        Me.grp24QPlaceDate.PerformLayout()
        CType(Me.cmbquater, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblquater, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAuthorisedReportInfoOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAuthorisedReportInfoCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvAuthorised.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAuthorised, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        CType(Me.cmbFormType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grp24QPlaceDate As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents btnAuthorisedReportInfoOk As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnAuthorisedReportInfoCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents cmbquater As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblquater As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvAuthorised As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents PbarPdf As System.Windows.Forms.ProgressBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents cmbFormType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
End Class

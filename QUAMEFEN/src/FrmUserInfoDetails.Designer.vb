<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUserInfoDetails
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmUserInfoDetails))
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me._Frame2_0 = New Telerik.WinControls.UI.RadGroupBox()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me._Frame2_1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.lnkCancel = New System.Windows.Forms.LinkLabel()
        Me.chkup = New Telerik.WinControls.UI.RadCheckBox()
        Me.txtdob = New Telerik.WinControls.UI.RadTextBox()
        Me.Label25 = New Telerik.WinControls.UI.RadLabel()
        Me.txtannivers = New Telerik.WinControls.UI.RadTextBox()
        Me.Label24 = New Telerik.WinControls.UI.RadLabel()
        Me.txtmobph = New Telerik.WinControls.UI.RadTextBox()
        Me.Label23 = New Telerik.WinControls.UI.RadLabel()
        Me.txtisd = New Telerik.WinControls.UI.RadTextBox()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.txtstd = New Telerik.WinControls.UI.RadTextBox()
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.txtStreet = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.txtFlat = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.txtSalutation = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.pnlKey = New Telerik.WinControls.UI.RadPanel()
        Me.txtKey3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtKey2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtKey1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Line1 = New Telerik.WinControls.UI.RadLabel()
        Me.Line2 = New Telerik.WinControls.UI.RadLabel()
        Me.txtCountry = New Telerik.WinControls.UI.RadTextBox()
        Me.txtState = New Telerik.WinControls.UI.RadTextBox()
        Me.txtEMail = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFax = New Telerik.WinControls.UI.RadTextBox()
        Me.txtBusPh = New Telerik.WinControls.UI.RadTextBox()
        Me.txtPinCode = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCity = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAddress2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAddress1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtCompName = New Telerik.WinControls.UI.RadTextBox()
        Me.txtDesignation = New Telerik.WinControls.UI.RadTextBox()
        Me.txtLName = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFName = New Telerik.WinControls.UI.RadTextBox()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.lblFirstName = New Telerik.WinControls.UI.RadLabel()
        Me.PictureBox2 = New Telerik.WinControls.UI.RadPanel()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel2 = New Telerik.WinControls.UI.RadPanel()
        Me.RadPanel3 = New Telerik.WinControls.UI.RadPanel()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Frame2_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Frame2_0.SuspendLayout()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me._Frame2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Frame2_1.SuspendLayout()
        CType(Me.chkup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdob, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtannivers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtmobph, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtisd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtstd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStreet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFlat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalutation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlKey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlKey.SuspendLayout()
        CType(Me.txtKey3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKey2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKey1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCountry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEMail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBusPh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPinCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDesignation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFirstName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PictureBox2.SuspendLayout()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AutoSize = False
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(2, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(678, 34)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "User Profile Information"
        Me.Label6.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_Frame2_0
        '
        Me._Frame2_0.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Frame2_0.BackColor = System.Drawing.Color.Transparent
        Me._Frame2_0.Controls.Add(Me.Label6)
        Me._Frame2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame2_0.HeaderText = ""
        Me._Frame2_0.Location = New System.Drawing.Point(3, 104)
        Me._Frame2_0.Name = "_Frame2_0"
        Me._Frame2_0.Padding = New System.Windows.Forms.Padding(2)
        Me._Frame2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame2_0.Size = New System.Drawing.Size(682, 38)
        Me._Frame2_0.TabIndex = 4
        Me._Frame2_0.TabStop = False
        Me._Frame2_0.ThemeName = "ValrelixETDS"
        '
        'RadPanel1
        '
        Me.RadPanel1.BackgroundImage = CType(resources.GetObject("RadPanel1.BackgroundImage"), System.Drawing.Image)
        Me.RadPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RadPanel1.Controls.Add(Me._Frame2_1)
        Me.RadPanel1.Controls.Add(Me.PictureBox2)
        Me.RadPanel1.Controls.Add(Me._Frame2_0)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(688, 520)
        Me.RadPanel1.TabIndex = 7
        '
        '_Frame2_1
        '
        Me._Frame2_1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Frame2_1.BackColor = System.Drawing.Color.Transparent
        Me._Frame2_1.Controls.Add(Me.lnkCancel)
        Me._Frame2_1.Controls.Add(Me.chkup)
        Me._Frame2_1.Controls.Add(Me.txtdob)
        Me._Frame2_1.Controls.Add(Me.Label25)
        Me._Frame2_1.Controls.Add(Me.txtannivers)
        Me._Frame2_1.Controls.Add(Me.Label24)
        Me._Frame2_1.Controls.Add(Me.txtmobph)
        Me._Frame2_1.Controls.Add(Me.Label23)
        Me._Frame2_1.Controls.Add(Me.txtisd)
        Me._Frame2_1.Controls.Add(Me.Label22)
        Me._Frame2_1.Controls.Add(Me.txtstd)
        Me._Frame2_1.Controls.Add(Me.Label21)
        Me._Frame2_1.Controls.Add(Me.Label20)
        Me._Frame2_1.Controls.Add(Me.txtStreet)
        Me._Frame2_1.Controls.Add(Me.Label4)
        Me._Frame2_1.Controls.Add(Me.txtFlat)
        Me._Frame2_1.Controls.Add(Me.Label3)
        Me._Frame2_1.Controls.Add(Me.txtSalutation)
        Me._Frame2_1.Controls.Add(Me.Label2)
        Me._Frame2_1.Controls.Add(Me.pnlKey)
        Me._Frame2_1.Controls.Add(Me.txtCountry)
        Me._Frame2_1.Controls.Add(Me.txtState)
        Me._Frame2_1.Controls.Add(Me.txtEMail)
        Me._Frame2_1.Controls.Add(Me.txtFax)
        Me._Frame2_1.Controls.Add(Me.txtBusPh)
        Me._Frame2_1.Controls.Add(Me.txtPinCode)
        Me._Frame2_1.Controls.Add(Me.txtCity)
        Me._Frame2_1.Controls.Add(Me.txtAddress2)
        Me._Frame2_1.Controls.Add(Me.txtAddress1)
        Me._Frame2_1.Controls.Add(Me.txtCompName)
        Me._Frame2_1.Controls.Add(Me.txtDesignation)
        Me._Frame2_1.Controls.Add(Me.txtLName)
        Me._Frame2_1.Controls.Add(Me.txtFName)
        Me._Frame2_1.Controls.Add(Me.Label18)
        Me._Frame2_1.Controls.Add(Me.Label12)
        Me._Frame2_1.Controls.Add(Me.Label17)
        Me._Frame2_1.Controls.Add(Me.Label16)
        Me._Frame2_1.Controls.Add(Me.Label15)
        Me._Frame2_1.Controls.Add(Me.Label14)
        Me._Frame2_1.Controls.Add(Me.Label13)
        Me._Frame2_1.Controls.Add(Me.Label11)
        Me._Frame2_1.Controls.Add(Me.Label10)
        Me._Frame2_1.Controls.Add(Me.Label9)
        Me._Frame2_1.Controls.Add(Me.Label8)
        Me._Frame2_1.Controls.Add(Me.lblFirstName)
        Me._Frame2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame2_1.HeaderText = ""
        Me._Frame2_1.Location = New System.Drawing.Point(37, 146)
        Me._Frame2_1.Name = "_Frame2_1"
        Me._Frame2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame2_1.Size = New System.Drawing.Size(614, 367)
        Me._Frame2_1.TabIndex = 36
        Me._Frame2_1.TabStop = False
        '
        'lnkCancel
        '
        Me.lnkCancel.Image = CType(resources.GetObject("lnkCancel.Image"), System.Drawing.Image)
        Me.lnkCancel.Location = New System.Drawing.Point(526, 335)
        Me.lnkCancel.Name = "lnkCancel"
        Me.lnkCancel.Size = New System.Drawing.Size(79, 23)
        Me.lnkCancel.TabIndex = 24
        '
        'chkup
        '
        Me.chkup.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.chkup.Location = New System.Drawing.Point(10, 337)
        Me.chkup.Name = "chkup"
        Me.chkup.Size = New System.Drawing.Size(178, 18)
        Me.chkup.TabIndex = 22
        Me.chkup.Text = "Product updates from Valrelix"
        Me.chkup.Visible = False
        '
        'txtdob
        '
        Me.txtdob.AcceptsReturn = True
        Me.txtdob.BackColor = System.Drawing.SystemColors.Window
        Me.txtdob.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtdob.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdob.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdob.Location = New System.Drawing.Point(101, 286)
        Me.txtdob.MaxLength = 50
        Me.txtdob.Name = "txtdob"
        Me.txtdob.ReadOnly = True
        Me.txtdob.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtdob.Size = New System.Drawing.Size(186, 18)
        Me.txtdob.TabIndex = 21
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(10, 288)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(55, 15)
        Me.Label25.TabIndex = 56
        Me.Label25.Text = "Birth Date"
        '
        'txtannivers
        '
        Me.txtannivers.AcceptsReturn = True
        Me.txtannivers.BackColor = System.Drawing.SystemColors.Window
        Me.txtannivers.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtannivers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtannivers.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtannivers.Location = New System.Drawing.Point(400, 260)
        Me.txtannivers.MaxLength = 50
        Me.txtannivers.Name = "txtannivers"
        Me.txtannivers.ReadOnly = True
        Me.txtannivers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtannivers.Size = New System.Drawing.Size(192, 18)
        Me.txtannivers.TabIndex = 20
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(310, 262)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(64, 15)
        Me.Label24.TabIndex = 54
        Me.Label24.Text = "Anniversary"
        '
        'txtmobph
        '
        Me.txtmobph.AcceptsReturn = True
        Me.txtmobph.BackColor = System.Drawing.SystemColors.Window
        Me.txtmobph.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtmobph.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmobph.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtmobph.Location = New System.Drawing.Point(400, 234)
        Me.txtmobph.MaxLength = 15
        Me.txtmobph.Name = "txtmobph"
        Me.txtmobph.ReadOnly = True
        Me.txtmobph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtmobph.Size = New System.Drawing.Size(192, 18)
        Me.txtmobph.TabIndex = 18
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(310, 236)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(73, 15)
        Me.Label23.TabIndex = 52
        Me.Label23.Text = "Mobile Phone"
        '
        'txtisd
        '
        Me.txtisd.AcceptsReturn = True
        Me.txtisd.BackColor = System.Drawing.SystemColors.Window
        Me.txtisd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtisd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtisd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtisd.Location = New System.Drawing.Point(400, 208)
        Me.txtisd.MaxLength = 6
        Me.txtisd.Name = "txtisd"
        Me.txtisd.ReadOnly = True
        Me.txtisd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtisd.Size = New System.Drawing.Size(192, 18)
        Me.txtisd.TabIndex = 16
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(310, 210)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(51, 15)
        Me.Label22.TabIndex = 50
        Me.Label22.Text = "ISD code"
        '
        'txtstd
        '
        Me.txtstd.AcceptsReturn = True
        Me.txtstd.BackColor = System.Drawing.SystemColors.Window
        Me.txtstd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtstd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtstd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtstd.Location = New System.Drawing.Point(101, 208)
        Me.txtstd.MaxLength = 6
        Me.txtstd.Name = "txtstd"
        Me.txtstd.ReadOnly = True
        Me.txtstd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtstd.Size = New System.Drawing.Size(186, 18)
        Me.txtstd.TabIndex = 15
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(10, 210)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(55, 15)
        Me.Label21.TabIndex = 48
        Me.Label21.Text = "STD code"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(310, 132)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(70, 15)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "Area/Locality"
        '
        'txtStreet
        '
        Me.txtStreet.AcceptsReturn = True
        Me.txtStreet.BackColor = System.Drawing.SystemColors.Window
        Me.txtStreet.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStreet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStreet.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStreet.Location = New System.Drawing.Point(400, 104)
        Me.txtStreet.MaxLength = 50
        Me.txtStreet.Name = "txtStreet"
        Me.txtStreet.ReadOnly = True
        Me.txtStreet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStreet.Size = New System.Drawing.Size(192, 18)
        Me.txtStreet.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(310, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(85, 15)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "Street/Road No."
        '
        'txtFlat
        '
        Me.txtFlat.AcceptsReturn = True
        Me.txtFlat.BackColor = System.Drawing.SystemColors.Window
        Me.txtFlat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFlat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFlat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFlat.Location = New System.Drawing.Point(101, 104)
        Me.txtFlat.MaxLength = 50
        Me.txtFlat.Name = "txtFlat"
        Me.txtFlat.ReadOnly = True
        Me.txtFlat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFlat.Size = New System.Drawing.Size(186, 18)
        Me.txtFlat.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(10, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(71, 15)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Flat/Door No."
        '
        'txtSalutation
        '
        Me.txtSalutation.AcceptsReturn = True
        Me.txtSalutation.BackColor = System.Drawing.SystemColors.Window
        Me.txtSalutation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSalutation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalutation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSalutation.Location = New System.Drawing.Point(400, 26)
        Me.txtSalutation.MaxLength = 50
        Me.txtSalutation.Name = "txtSalutation"
        Me.txtSalutation.ReadOnly = True
        Me.txtSalutation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSalutation.Size = New System.Drawing.Size(192, 18)
        Me.txtSalutation.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(310, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(55, 15)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Salutation"
        '
        'pnlKey
        '
        Me.pnlKey.Controls.Add(Me.txtKey3)
        Me.pnlKey.Controls.Add(Me.txtKey2)
        Me.pnlKey.Controls.Add(Me.txtKey1)
        Me.pnlKey.Controls.Add(Me.Label1)
        Me.pnlKey.Controls.Add(Me.Line1)
        Me.pnlKey.Controls.Add(Me.Line2)
        Me.pnlKey.Location = New System.Drawing.Point(155, -17)
        Me.pnlKey.Name = "pnlKey"
        Me.pnlKey.Size = New System.Drawing.Size(304, 24)
        Me.pnlKey.TabIndex = 0
        Me.pnlKey.Visible = False
        CType(Me.pnlKey.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        '
        'txtKey3
        '
        Me.txtKey3.AcceptsReturn = True
        Me.txtKey3.BackColor = System.Drawing.SystemColors.Info
        Me.txtKey3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKey3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKey3.HideSelection = False
        Me.txtKey3.Location = New System.Drawing.Point(236, 2)
        Me.txtKey3.MaxLength = 4
        Me.txtKey3.Name = "txtKey3"
        Me.txtKey3.ReadOnly = True
        Me.txtKey3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKey3.Size = New System.Drawing.Size(65, 20)
        Me.txtKey3.TabIndex = 2
        Me.txtKey3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKey2
        '
        Me.txtKey2.AcceptsReturn = True
        Me.txtKey2.BackColor = System.Drawing.SystemColors.Info
        Me.txtKey2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKey2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKey2.HideSelection = False
        Me.txtKey2.Location = New System.Drawing.Point(160, 2)
        Me.txtKey2.MaxLength = 4
        Me.txtKey2.Name = "txtKey2"
        Me.txtKey2.ReadOnly = True
        Me.txtKey2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKey2.Size = New System.Drawing.Size(65, 20)
        Me.txtKey2.TabIndex = 1
        Me.txtKey2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtKey1
        '
        Me.txtKey1.AcceptsReturn = True
        Me.txtKey1.BackColor = System.Drawing.SystemColors.Info
        Me.txtKey1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKey1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKey1.HideSelection = False
        Me.txtKey1.Location = New System.Drawing.Point(83, 2)
        Me.txtKey1.MaxLength = 4
        Me.txtKey1.Name = "txtKey1"
        Me.txtKey1.ReadOnly = True
        Me.txtKey1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKey1.Size = New System.Drawing.Size(65, 20)
        Me.txtKey1.TabIndex = 0
        Me.txtKey1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(74, 17)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "CD Key No."
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line1.Location = New System.Drawing.Point(153, 13)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(2, 2)
        Me.Line1.TabIndex = 37
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line2.Location = New System.Drawing.Point(230, 13)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(2, 2)
        Me.Line2.TabIndex = 38
        '
        'txtCountry
        '
        Me.txtCountry.AcceptsReturn = True
        Me.txtCountry.BackColor = System.Drawing.SystemColors.Window
        Me.txtCountry.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCountry.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCountry.Location = New System.Drawing.Point(101, 182)
        Me.txtCountry.MaxLength = 50
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.ReadOnly = True
        Me.txtCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCountry.Size = New System.Drawing.Size(186, 18)
        Me.txtCountry.TabIndex = 13
        Me.txtCountry.Text = "India"
        '
        'txtState
        '
        Me.txtState.AcceptsReturn = True
        Me.txtState.BackColor = System.Drawing.SystemColors.Window
        Me.txtState.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtState.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtState.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtState.Location = New System.Drawing.Point(400, 156)
        Me.txtState.MaxLength = 25
        Me.txtState.Name = "txtState"
        Me.txtState.ReadOnly = True
        Me.txtState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtState.Size = New System.Drawing.Size(192, 18)
        Me.txtState.TabIndex = 12
        '
        'txtEMail
        '
        Me.txtEMail.AcceptsReturn = True
        Me.txtEMail.BackColor = System.Drawing.SystemColors.Window
        Me.txtEMail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEMail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEMail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEMail.Location = New System.Drawing.Point(101, 26)
        Me.txtEMail.MaxLength = 50
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.ReadOnly = True
        Me.txtEMail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEMail.Size = New System.Drawing.Size(186, 18)
        Me.txtEMail.TabIndex = 1
        '
        'txtFax
        '
        Me.txtFax.AcceptsReturn = True
        Me.txtFax.BackColor = System.Drawing.SystemColors.Window
        Me.txtFax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFax.Location = New System.Drawing.Point(101, 260)
        Me.txtFax.MaxLength = 15
        Me.txtFax.Name = "txtFax"
        Me.txtFax.ReadOnly = True
        Me.txtFax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFax.Size = New System.Drawing.Size(186, 18)
        Me.txtFax.TabIndex = 19
        '
        'txtBusPh
        '
        Me.txtBusPh.AcceptsReturn = True
        Me.txtBusPh.BackColor = System.Drawing.SystemColors.Window
        Me.txtBusPh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBusPh.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBusPh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBusPh.Location = New System.Drawing.Point(101, 234)
        Me.txtBusPh.MaxLength = 15
        Me.txtBusPh.Name = "txtBusPh"
        Me.txtBusPh.ReadOnly = True
        Me.txtBusPh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBusPh.Size = New System.Drawing.Size(186, 18)
        Me.txtBusPh.TabIndex = 17
        '
        'txtPinCode
        '
        Me.txtPinCode.AcceptsReturn = True
        Me.txtPinCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtPinCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPinCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPinCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPinCode.Location = New System.Drawing.Point(400, 182)
        Me.txtPinCode.MaxLength = 6
        Me.txtPinCode.Name = "txtPinCode"
        Me.txtPinCode.ReadOnly = True
        Me.txtPinCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPinCode.Size = New System.Drawing.Size(192, 18)
        Me.txtPinCode.TabIndex = 14
        '
        'txtCity
        '
        Me.txtCity.AcceptsReturn = True
        Me.txtCity.BackColor = System.Drawing.SystemColors.Window
        Me.txtCity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCity.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCity.Location = New System.Drawing.Point(101, 156)
        Me.txtCity.MaxLength = 25
        Me.txtCity.Name = "txtCity"
        Me.txtCity.ReadOnly = True
        Me.txtCity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCity.Size = New System.Drawing.Size(186, 18)
        Me.txtCity.TabIndex = 11
        '
        'txtAddress2
        '
        Me.txtAddress2.AcceptsReturn = True
        Me.txtAddress2.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddress2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddress2.Location = New System.Drawing.Point(400, 130)
        Me.txtAddress2.MaxLength = 255
        Me.txtAddress2.Name = "txtAddress2"
        Me.txtAddress2.ReadOnly = True
        Me.txtAddress2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddress2.Size = New System.Drawing.Size(192, 18)
        Me.txtAddress2.TabIndex = 10
        '
        'txtAddress1
        '
        Me.txtAddress1.AcceptsReturn = True
        Me.txtAddress1.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddress1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddress1.Location = New System.Drawing.Point(101, 130)
        Me.txtAddress1.MaxLength = 50
        Me.txtAddress1.Name = "txtAddress1"
        Me.txtAddress1.ReadOnly = True
        Me.txtAddress1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddress1.Size = New System.Drawing.Size(186, 18)
        Me.txtAddress1.TabIndex = 9
        '
        'txtCompName
        '
        Me.txtCompName.AcceptsReturn = True
        Me.txtCompName.BackColor = System.Drawing.SystemColors.Window
        Me.txtCompName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCompName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCompName.Location = New System.Drawing.Point(400, 78)
        Me.txtCompName.MaxLength = 100
        Me.txtCompName.Name = "txtCompName"
        Me.txtCompName.ReadOnly = True
        Me.txtCompName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCompName.Size = New System.Drawing.Size(192, 18)
        Me.txtCompName.TabIndex = 6
        '
        'txtDesignation
        '
        Me.txtDesignation.AcceptsReturn = True
        Me.txtDesignation.BackColor = System.Drawing.SystemColors.Window
        Me.txtDesignation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDesignation.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesignation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesignation.Location = New System.Drawing.Point(101, 78)
        Me.txtDesignation.MaxLength = 20
        Me.txtDesignation.Name = "txtDesignation"
        Me.txtDesignation.ReadOnly = True
        Me.txtDesignation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDesignation.Size = New System.Drawing.Size(186, 18)
        Me.txtDesignation.TabIndex = 5
        '
        'txtLName
        '
        Me.txtLName.AcceptsReturn = True
        Me.txtLName.BackColor = System.Drawing.SystemColors.Window
        Me.txtLName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLName.Location = New System.Drawing.Point(400, 52)
        Me.txtLName.MaxLength = 50
        Me.txtLName.Name = "txtLName"
        Me.txtLName.ReadOnly = True
        Me.txtLName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLName.Size = New System.Drawing.Size(192, 18)
        Me.txtLName.TabIndex = 4
        '
        'txtFName
        '
        Me.txtFName.AcceptsReturn = True
        Me.txtFName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFName.HideSelection = False
        Me.txtFName.Location = New System.Drawing.Point(101, 52)
        Me.txtFName.MaxLength = 50
        Me.txtFName.Name = "txtFName"
        Me.txtFName.ReadOnly = True
        Me.txtFName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFName.Size = New System.Drawing.Size(186, 18)
        Me.txtFName.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(10, 184)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(45, 15)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "Country"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(10, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(34, 15)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Email"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(10, 262)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(76, 15)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "Fax (Optional)"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(10, 236)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(85, 15)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "Business Phone"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(310, 158)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(32, 15)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "State"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(310, 184)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(49, 15)
        Me.Label14.TabIndex = 25
        Me.Label14.Text = "Pin code"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(10, 158)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(25, 15)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "City"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(10, 132)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(60, 15)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Landmarks"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(310, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(84, 15)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Company name"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(10, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(64, 15)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Designation"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(310, 54)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(59, 15)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Last Name"
        '
        'lblFirstName
        '
        Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFirstName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFirstName.Location = New System.Drawing.Point(10, 54)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFirstName.Size = New System.Drawing.Size(60, 15)
        Me.lblFirstName.TabIndex = 19
        Me.lblFirstName.Text = "First Name"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox2.Controls.Add(Me.RadPanel2)
        Me.PictureBox2.Controls.Add(Me.RadPanel3)
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(688, 98)
        Me.PictureBox2.TabIndex = 35
        Me.PictureBox2.TabStop = False
        CType(Me.PictureBox2.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.ForeColor = System.Drawing.Color.White
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(688, 30)
        Me.RadTitleBar1.TabIndex = 8
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "User Information"
        '
        'RadPanel2
        '
        Me.RadPanel2.BackColor = System.Drawing.Color.Transparent
        Me.RadPanel2.BackgroundImage = CType(resources.GetObject("RadPanel2.BackgroundImage"), System.Drawing.Image)
        Me.RadPanel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.RadPanel2.Location = New System.Drawing.Point(8, 13)
        Me.RadPanel2.Name = "RadPanel2"
        Me.RadPanel2.Size = New System.Drawing.Size(198, 58)
        Me.RadPanel2.TabIndex = 36
        Me.RadPanel2.TabStop = False
        CType(Me.RadPanel2.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        '
        'RadPanel3
        '
        Me.RadPanel3.BackColor = System.Drawing.Color.Transparent
        Me.RadPanel3.BackgroundImage = CType(resources.GetObject("RadPanel3.BackgroundImage"), System.Drawing.Image)
        Me.RadPanel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.RadPanel3.Location = New System.Drawing.Point(212, 16)
        Me.RadPanel3.Name = "RadPanel3"
        Me.RadPanel3.Size = New System.Drawing.Size(272, 70)
        Me.RadPanel3.TabIndex = 37
        Me.RadPanel3.TabStop = False
        CType(Me.RadPanel3.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        '
        'FrmUserInfoDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(688, 550)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmUserInfoDetails"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "User Information"
        Me.ThemeName = "ValrelixETDS"
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Frame2_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Frame2_0.ResumeLayout(False)
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        CType(Me._Frame2_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Frame2_1.ResumeLayout(False)
        Me._Frame2_1.PerformLayout()
        CType(Me.chkup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdob, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtannivers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtmobph, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtisd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtstd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStreet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFlat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalutation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlKey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlKey.ResumeLayout(False)
        Me.pnlKey.PerformLayout()
        CType(Me.txtKey3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKey2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKey1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCountry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEMail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBusPh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPinCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDesignation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFirstName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PictureBox2.ResumeLayout(False)
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Public WithEvents _Frame2_0 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents PictureBox2 As Telerik.WinControls.UI.RadPanel
    Public WithEvents _Frame2_1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents lnkCancel As System.Windows.Forms.LinkLabel
    Friend WithEvents chkup As Telerik.WinControls.UI.RadCheckBox
    Public WithEvents txtdob As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label25 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtannivers As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtmobph As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtisd As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label22 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtstd As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtStreet As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtFlat As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtSalutation As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents pnlKey As Telerik.WinControls.UI.RadPanel
    Public WithEvents txtKey3 As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtKey2 As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtKey1 As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Line1 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Line2 As Telerik.WinControls.UI.RadLabel
    Public WithEvents txtCountry As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtState As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtEMail As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtFax As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtBusPh As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtPinCode As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtCity As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtAddress2 As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtAddress1 As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtCompName As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtDesignation As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtLName As Telerik.WinControls.UI.RadTextBox
    Public WithEvents txtFName As Telerik.WinControls.UI.RadTextBox
    Public WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Public WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Public WithEvents lblFirstName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadPanel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadPanel3 As Telerik.WinControls.UI.RadPanel
End Class

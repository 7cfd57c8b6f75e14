Partial Class frmUseOfMovableAssetInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Telerik WinForms Designer
    'It can be modified using the Telerik WinForms Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem3 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem4 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem5 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem6 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem7 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem8 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem9 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem10 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem11 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem12 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem13 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem14 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem15 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem16 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem17 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem18 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem19 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem20 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem21 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem22 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem23 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem24 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem25 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem26 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem27 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem28 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem29 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem30 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem31 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem32 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem33 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem34 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem35 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem36 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMain = New System.Windows.Forms.CheckBox()
        Me.txtRentPaidTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtRentPaid1 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid11 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid10 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid9 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid5 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtRentPaid7 = New Telerik.WinControls.UI.RadTextBox()
        Me.ddFacilityProvided12 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided11 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided10 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided9 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided8 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided7 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided6 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided5 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided4 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided3 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ddFacilityProvided1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTaxablePerquisiteTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtActualCostOfAsset = New Telerik.WinControls.UI.RadTextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.NameOfPerquisitetxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAmoRecTotal = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP12 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP1 = New Telerik.WinControls.UI.RadTextBox()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.txtAmoRec1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAmoRec12 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTP11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTP10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtAmoRec11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAmoRec10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTP9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtTP5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtAmoRec9 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtAmoRec5 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtTP8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec8 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec4 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec2 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP3 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmoRec7 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP6 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTP2 = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel1.SuspendLayout()
        CType(Me.txtRentPaidTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRentPaid7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.txtActualCostOfAsset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NameOfPerquisitetxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRecTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.CheckBox12)
        Me.Panel1.Controls.Add(Me.CheckBox11)
        Me.Panel1.Controls.Add(Me.CheckBox10)
        Me.Panel1.Controls.Add(Me.CheckBox9)
        Me.Panel1.Controls.Add(Me.CheckBox8)
        Me.Panel1.Controls.Add(Me.CheckBox7)
        Me.Panel1.Controls.Add(Me.CheckBox6)
        Me.Panel1.Controls.Add(Me.CheckBox5)
        Me.Panel1.Controls.Add(Me.CheckBox4)
        Me.Panel1.Controls.Add(Me.CheckBox3)
        Me.Panel1.Controls.Add(Me.CheckBox2)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.CheckBoxMain)
        Me.Panel1.Controls.Add(Me.txtRentPaidTotal)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.txtRentPaid1)
        Me.Panel1.Controls.Add(Me.txtRentPaid12)
        Me.Panel1.Controls.Add(Me.txtRentPaid11)
        Me.Panel1.Controls.Add(Me.txtRentPaid10)
        Me.Panel1.Controls.Add(Me.txtRentPaid9)
        Me.Panel1.Controls.Add(Me.txtRentPaid5)
        Me.Panel1.Controls.Add(Me.txtRentPaid8)
        Me.Panel1.Controls.Add(Me.txtRentPaid4)
        Me.Panel1.Controls.Add(Me.txtRentPaid2)
        Me.Panel1.Controls.Add(Me.txtRentPaid6)
        Me.Panel1.Controls.Add(Me.txtRentPaid3)
        Me.Panel1.Controls.Add(Me.txtRentPaid7)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided12)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided11)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided10)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided9)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided8)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided7)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided6)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided5)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided4)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided3)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided2)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtTaxablePerquisiteTotal)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.txtAmoRecTotal)
        Me.Panel1.Controls.Add(Me.txtTP12)
        Me.Panel1.Controls.Add(Me.txtTP1)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.txtAmoRec1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtAmoRec12)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtTP11)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtTP10)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtAmoRec11)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtAmoRec10)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.txtTP9)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.txtTP5)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.txtAmoRec9)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtAmoRec5)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.txtTP8)
        Me.Panel1.Controls.Add(Me.txtTP4)
        Me.Panel1.Controls.Add(Me.txtAmoRec8)
        Me.Panel1.Controls.Add(Me.txtAmoRec4)
        Me.Panel1.Controls.Add(Me.txtAmoRec2)
        Me.Panel1.Controls.Add(Me.txtAmoRec6)
        Me.Panel1.Controls.Add(Me.txtTP7)
        Me.Panel1.Controls.Add(Me.txtAmoRec3)
        Me.Panel1.Controls.Add(Me.txtTP3)
        Me.Panel1.Controls.Add(Me.txtAmoRec7)
        Me.Panel1.Controls.Add(Me.txtTP6)
        Me.Panel1.Controls.Add(Me.txtTP2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(939, 473)
        Me.Panel1.TabIndex = 0
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(331, 367)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox12.TabIndex = 103
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(331, 342)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox11.TabIndex = 102
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(331, 315)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox10.TabIndex = 101
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(331, 289)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox9.TabIndex = 100
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(331, 264)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox8.TabIndex = 99
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(331, 238)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox7.TabIndex = 98
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(331, 211)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox6.TabIndex = 97
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(331, 186)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5.TabIndex = 96
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(331, 159)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4.TabIndex = 95
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(331, 133)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3.TabIndex = 94
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(331, 107)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 93
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(331, 81)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 92
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBoxMain
        '
        Me.CheckBoxMain.AutoSize = True
        Me.CheckBoxMain.Location = New System.Drawing.Point(331, 51)
        Me.CheckBoxMain.Name = "CheckBoxMain"
        Me.CheckBoxMain.Size = New System.Drawing.Size(15, 14)
        Me.CheckBoxMain.TabIndex = 91
        Me.CheckBoxMain.UseVisualStyleBackColor = True
        '
        'txtRentPaidTotal
        '
        Me.txtRentPaidTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtRentPaidTotal.Enabled = False
        Me.txtRentPaidTotal.Location = New System.Drawing.Point(434, 397)
        Me.txtRentPaidTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaidTotal.MaxLength = 15
        Me.txtRentPaidTotal.Name = "txtRentPaidTotal"
        Me.txtRentPaidTotal.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaidTotal.TabIndex = 90
        Me.txtRentPaidTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaidTotal.ThemeName = "ValrelixETDS"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(460, 32)
        Me.Label19.MaximumSize = New System.Drawing.Size(112, 64)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(76, 30)
        Me.Label19.TabIndex = 89
        Me.Label19.Text = "Rent paid by employer"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtRentPaid1
        '
        Me.txtRentPaid1.BackColor = System.Drawing.Color.White
        Me.txtRentPaid1.Location = New System.Drawing.Point(434, 78)
        Me.txtRentPaid1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid1.MaxLength = 15
        Me.txtRentPaid1.Name = "txtRentPaid1"
        Me.txtRentPaid1.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaid1.TabIndex = 4
        Me.txtRentPaid1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid1.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid12
        '
        Me.txtRentPaid12.BackColor = System.Drawing.Color.White
        Me.txtRentPaid12.Location = New System.Drawing.Point(434, 364)
        Me.txtRentPaid12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid12.MaxLength = 15
        Me.txtRentPaid12.Name = "txtRentPaid12"
        Me.txtRentPaid12.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaid12.TabIndex = 59
        Me.txtRentPaid12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid12.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid11
        '
        Me.txtRentPaid11.BackColor = System.Drawing.Color.White
        Me.txtRentPaid11.Location = New System.Drawing.Point(434, 338)
        Me.txtRentPaid11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid11.MaxLength = 15
        Me.txtRentPaid11.Name = "txtRentPaid11"
        Me.txtRentPaid11.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaid11.TabIndex = 54
        Me.txtRentPaid11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid11.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid10
        '
        Me.txtRentPaid10.BackColor = System.Drawing.Color.White
        Me.txtRentPaid10.Location = New System.Drawing.Point(434, 312)
        Me.txtRentPaid10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid10.MaxLength = 15
        Me.txtRentPaid10.Name = "txtRentPaid10"
        Me.txtRentPaid10.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaid10.TabIndex = 49
        Me.txtRentPaid10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid10.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid9
        '
        Me.txtRentPaid9.BackColor = System.Drawing.Color.White
        Me.txtRentPaid9.Location = New System.Drawing.Point(434, 286)
        Me.txtRentPaid9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid9.MaxLength = 15
        Me.txtRentPaid9.Name = "txtRentPaid9"
        Me.txtRentPaid9.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaid9.TabIndex = 44
        Me.txtRentPaid9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid9.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid5
        '
        Me.txtRentPaid5.BackColor = System.Drawing.Color.White
        Me.txtRentPaid5.Location = New System.Drawing.Point(434, 182)
        Me.txtRentPaid5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid5.MaxLength = 15
        Me.txtRentPaid5.Name = "txtRentPaid5"
        Me.txtRentPaid5.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaid5.TabIndex = 24
        Me.txtRentPaid5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid5.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid8
        '
        Me.txtRentPaid8.BackColor = System.Drawing.Color.White
        Me.txtRentPaid8.Location = New System.Drawing.Point(434, 260)
        Me.txtRentPaid8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid8.MaxLength = 15
        Me.txtRentPaid8.Name = "txtRentPaid8"
        Me.txtRentPaid8.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaid8.TabIndex = 39
        Me.txtRentPaid8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid8.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid4
        '
        Me.txtRentPaid4.BackColor = System.Drawing.Color.White
        Me.txtRentPaid4.Location = New System.Drawing.Point(434, 156)
        Me.txtRentPaid4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid4.MaxLength = 15
        Me.txtRentPaid4.Name = "txtRentPaid4"
        Me.txtRentPaid4.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaid4.TabIndex = 19
        Me.txtRentPaid4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid4.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid2
        '
        Me.txtRentPaid2.BackColor = System.Drawing.Color.White
        Me.txtRentPaid2.Location = New System.Drawing.Point(434, 104)
        Me.txtRentPaid2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid2.MaxLength = 15
        Me.txtRentPaid2.Name = "txtRentPaid2"
        Me.txtRentPaid2.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaid2.TabIndex = 9
        Me.txtRentPaid2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid2.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid6
        '
        Me.txtRentPaid6.BackColor = System.Drawing.Color.White
        Me.txtRentPaid6.Location = New System.Drawing.Point(434, 208)
        Me.txtRentPaid6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid6.MaxLength = 15
        Me.txtRentPaid6.Name = "txtRentPaid6"
        Me.txtRentPaid6.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaid6.TabIndex = 29
        Me.txtRentPaid6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid6.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid3
        '
        Me.txtRentPaid3.BackColor = System.Drawing.Color.White
        Me.txtRentPaid3.Location = New System.Drawing.Point(434, 130)
        Me.txtRentPaid3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid3.MaxLength = 15
        Me.txtRentPaid3.Name = "txtRentPaid3"
        Me.txtRentPaid3.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaid3.TabIndex = 14
        Me.txtRentPaid3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid3.ThemeName = "ValrelixETDS"
        '
        'txtRentPaid7
        '
        Me.txtRentPaid7.BackColor = System.Drawing.Color.White
        Me.txtRentPaid7.Location = New System.Drawing.Point(434, 234)
        Me.txtRentPaid7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtRentPaid7.MaxLength = 15
        Me.txtRentPaid7.Name = "txtRentPaid7"
        Me.txtRentPaid7.Size = New System.Drawing.Size(119, 20)
        Me.txtRentPaid7.TabIndex = 34
        Me.txtRentPaid7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRentPaid7.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided12
        '
        Me.ddFacilityProvided12.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Select"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "Metro"
        RadListDataItem2.TextWrap = True
        RadListDataItem3.Text = "Others"
        RadListDataItem3.TextWrap = True
        Me.ddFacilityProvided12.Items.Add(RadListDataItem1)
        Me.ddFacilityProvided12.Items.Add(RadListDataItem2)
        Me.ddFacilityProvided12.Items.Add(RadListDataItem3)
        Me.ddFacilityProvided12.Location = New System.Drawing.Point(124, 364)
        Me.ddFacilityProvided12.Name = "ddFacilityProvided12"
        Me.ddFacilityProvided12.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided12.TabIndex = 57
        Me.ddFacilityProvided12.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided11
        '
        Me.ddFacilityProvided11.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem4.Text = "Select"
        RadListDataItem4.TextWrap = True
        RadListDataItem5.Text = "Metro"
        RadListDataItem5.TextWrap = True
        RadListDataItem6.Text = "Others"
        RadListDataItem6.TextWrap = True
        Me.ddFacilityProvided11.Items.Add(RadListDataItem4)
        Me.ddFacilityProvided11.Items.Add(RadListDataItem5)
        Me.ddFacilityProvided11.Items.Add(RadListDataItem6)
        Me.ddFacilityProvided11.Location = New System.Drawing.Point(124, 338)
        Me.ddFacilityProvided11.Name = "ddFacilityProvided11"
        Me.ddFacilityProvided11.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided11.TabIndex = 52
        Me.ddFacilityProvided11.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided10
        '
        Me.ddFacilityProvided10.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem7.Text = "Select"
        RadListDataItem7.TextWrap = True
        RadListDataItem8.Text = "Metro"
        RadListDataItem8.TextWrap = True
        RadListDataItem9.Text = "Others"
        RadListDataItem9.TextWrap = True
        Me.ddFacilityProvided10.Items.Add(RadListDataItem7)
        Me.ddFacilityProvided10.Items.Add(RadListDataItem8)
        Me.ddFacilityProvided10.Items.Add(RadListDataItem9)
        Me.ddFacilityProvided10.Location = New System.Drawing.Point(124, 312)
        Me.ddFacilityProvided10.Name = "ddFacilityProvided10"
        Me.ddFacilityProvided10.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided10.TabIndex = 47
        Me.ddFacilityProvided10.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided9
        '
        Me.ddFacilityProvided9.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem10.Text = "Select"
        RadListDataItem10.TextWrap = True
        RadListDataItem11.Text = "Metro"
        RadListDataItem11.TextWrap = True
        RadListDataItem12.Text = "Others"
        RadListDataItem12.TextWrap = True
        Me.ddFacilityProvided9.Items.Add(RadListDataItem10)
        Me.ddFacilityProvided9.Items.Add(RadListDataItem11)
        Me.ddFacilityProvided9.Items.Add(RadListDataItem12)
        Me.ddFacilityProvided9.Location = New System.Drawing.Point(124, 286)
        Me.ddFacilityProvided9.Name = "ddFacilityProvided9"
        Me.ddFacilityProvided9.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided9.TabIndex = 42
        Me.ddFacilityProvided9.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided8
        '
        Me.ddFacilityProvided8.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem13.Text = "Select"
        RadListDataItem13.TextWrap = True
        RadListDataItem14.Text = "Metro"
        RadListDataItem14.TextWrap = True
        RadListDataItem15.Text = "Others"
        RadListDataItem15.TextWrap = True
        Me.ddFacilityProvided8.Items.Add(RadListDataItem13)
        Me.ddFacilityProvided8.Items.Add(RadListDataItem14)
        Me.ddFacilityProvided8.Items.Add(RadListDataItem15)
        Me.ddFacilityProvided8.Location = New System.Drawing.Point(124, 260)
        Me.ddFacilityProvided8.Name = "ddFacilityProvided8"
        Me.ddFacilityProvided8.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided8.TabIndex = 37
        Me.ddFacilityProvided8.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided7
        '
        Me.ddFacilityProvided7.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem16.Text = "Select"
        RadListDataItem16.TextWrap = True
        RadListDataItem17.Text = "Metro"
        RadListDataItem17.TextWrap = True
        RadListDataItem18.Text = "Others"
        RadListDataItem18.TextWrap = True
        Me.ddFacilityProvided7.Items.Add(RadListDataItem16)
        Me.ddFacilityProvided7.Items.Add(RadListDataItem17)
        Me.ddFacilityProvided7.Items.Add(RadListDataItem18)
        Me.ddFacilityProvided7.Location = New System.Drawing.Point(124, 234)
        Me.ddFacilityProvided7.Name = "ddFacilityProvided7"
        Me.ddFacilityProvided7.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided7.TabIndex = 32
        Me.ddFacilityProvided7.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided6
        '
        Me.ddFacilityProvided6.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem19.Text = "Select"
        RadListDataItem19.TextWrap = True
        RadListDataItem20.Text = "Metro"
        RadListDataItem20.TextWrap = True
        RadListDataItem21.Text = "Others"
        RadListDataItem21.TextWrap = True
        Me.ddFacilityProvided6.Items.Add(RadListDataItem19)
        Me.ddFacilityProvided6.Items.Add(RadListDataItem20)
        Me.ddFacilityProvided6.Items.Add(RadListDataItem21)
        Me.ddFacilityProvided6.Location = New System.Drawing.Point(124, 208)
        Me.ddFacilityProvided6.Name = "ddFacilityProvided6"
        Me.ddFacilityProvided6.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided6.TabIndex = 27
        Me.ddFacilityProvided6.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided5
        '
        Me.ddFacilityProvided5.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem22.Text = "Select"
        RadListDataItem22.TextWrap = True
        RadListDataItem23.Text = "Metro"
        RadListDataItem23.TextWrap = True
        RadListDataItem24.Text = "Others"
        RadListDataItem24.TextWrap = True
        Me.ddFacilityProvided5.Items.Add(RadListDataItem22)
        Me.ddFacilityProvided5.Items.Add(RadListDataItem23)
        Me.ddFacilityProvided5.Items.Add(RadListDataItem24)
        Me.ddFacilityProvided5.Location = New System.Drawing.Point(124, 182)
        Me.ddFacilityProvided5.Name = "ddFacilityProvided5"
        Me.ddFacilityProvided5.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided5.TabIndex = 22
        Me.ddFacilityProvided5.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided4
        '
        Me.ddFacilityProvided4.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem25.Text = "Select"
        RadListDataItem25.TextWrap = True
        RadListDataItem26.Text = "Metro"
        RadListDataItem26.TextWrap = True
        RadListDataItem27.Text = "Others"
        RadListDataItem27.TextWrap = True
        Me.ddFacilityProvided4.Items.Add(RadListDataItem25)
        Me.ddFacilityProvided4.Items.Add(RadListDataItem26)
        Me.ddFacilityProvided4.Items.Add(RadListDataItem27)
        Me.ddFacilityProvided4.Location = New System.Drawing.Point(124, 156)
        Me.ddFacilityProvided4.Name = "ddFacilityProvided4"
        Me.ddFacilityProvided4.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided4.TabIndex = 17
        Me.ddFacilityProvided4.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided3
        '
        Me.ddFacilityProvided3.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem28.Text = "Select"
        RadListDataItem28.TextWrap = True
        RadListDataItem29.Text = "Metro"
        RadListDataItem29.TextWrap = True
        RadListDataItem30.Text = "Others"
        RadListDataItem30.TextWrap = True
        Me.ddFacilityProvided3.Items.Add(RadListDataItem28)
        Me.ddFacilityProvided3.Items.Add(RadListDataItem29)
        Me.ddFacilityProvided3.Items.Add(RadListDataItem30)
        Me.ddFacilityProvided3.Location = New System.Drawing.Point(124, 130)
        Me.ddFacilityProvided3.Name = "ddFacilityProvided3"
        Me.ddFacilityProvided3.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided3.TabIndex = 12
        Me.ddFacilityProvided3.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided2
        '
        Me.ddFacilityProvided2.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem31.Text = "Select"
        RadListDataItem31.TextWrap = True
        RadListDataItem32.Text = "Metro"
        RadListDataItem32.TextWrap = True
        RadListDataItem33.Text = "Others"
        RadListDataItem33.TextWrap = True
        Me.ddFacilityProvided2.Items.Add(RadListDataItem31)
        Me.ddFacilityProvided2.Items.Add(RadListDataItem32)
        Me.ddFacilityProvided2.Items.Add(RadListDataItem33)
        Me.ddFacilityProvided2.Location = New System.Drawing.Point(124, 104)
        Me.ddFacilityProvided2.Name = "ddFacilityProvided2"
        Me.ddFacilityProvided2.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided2.TabIndex = 7
        Me.ddFacilityProvided2.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided1
        '
        Me.ddFacilityProvided1.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem34.Text = "Select"
        RadListDataItem34.TextWrap = True
        RadListDataItem35.Text = "Metro"
        RadListDataItem35.TextWrap = True
        RadListDataItem36.Text = "Others"
        RadListDataItem36.TextWrap = True
        Me.ddFacilityProvided1.Items.Add(RadListDataItem34)
        Me.ddFacilityProvided1.Items.Add(RadListDataItem35)
        Me.ddFacilityProvided1.Items.Add(RadListDataItem36)
        Me.ddFacilityProvided1.Location = New System.Drawing.Point(124, 78)
        Me.ddFacilityProvided1.Name = "ddFacilityProvided1"
        Me.ddFacilityProvided1.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided1.TabIndex = 2
        Me.ddFacilityProvided1.ThemeName = "ValrelixETDS"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(145, 32)
        Me.Label3.MaximumSize = New System.Drawing.Size(140, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 15)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "Type of assets"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtTaxablePerquisiteTotal
        '
        Me.txtTaxablePerquisiteTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxablePerquisiteTotal.Enabled = False
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(766, 397)
        Me.txtTaxablePerquisiteTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxablePerquisiteTotal.MaxLength = 15
        Me.txtTaxablePerquisiteTotal.Name = "txtTaxablePerquisiteTotal"
        Me.txtTaxablePerquisiteTotal.Size = New System.Drawing.Size(119, 20)
        Me.txtTaxablePerquisiteTotal.TabIndex = 64
        Me.txtTaxablePerquisiteTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxablePerquisiteTotal.ThemeName = "ValrelixETDS"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(253, 397)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(34, 15)
        Me.Label20.TabIndex = 75
        Me.Label20.Text = "Total"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtActualCostOfAsset)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.NameOfPerquisitetxt)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(939, 29)
        Me.Panel2.TabIndex = 0
        '
        'txtActualCostOfAsset
        '
        Me.txtActualCostOfAsset.BackColor = System.Drawing.Color.White
        Me.txtActualCostOfAsset.Location = New System.Drawing.Point(344, 4)
        Me.txtActualCostOfAsset.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtActualCostOfAsset.MaxLength = 15
        Me.txtActualCostOfAsset.Name = "txtActualCostOfAsset"
        Me.txtActualCostOfAsset.Size = New System.Drawing.Size(131, 20)
        Me.txtActualCostOfAsset.TabIndex = 3
        Me.txtActualCostOfAsset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtActualCostOfAsset.ThemeName = "ValrelixETDS"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(232, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(106, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Actual cost of asset"
        '
        'NameOfPerquisitetxt
        '
        Me.NameOfPerquisitetxt.Location = New System.Drawing.Point(76, 5)
        Me.NameOfPerquisitetxt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.NameOfPerquisitetxt.MaxLength = 15
        Me.NameOfPerquisitetxt.Name = "NameOfPerquisitetxt"
        Me.NameOfPerquisitetxt.Size = New System.Drawing.Size(107, 20)
        Me.NameOfPerquisitetxt.TabIndex = 1
        Me.NameOfPerquisitetxt.ThemeName = "ValrelixETDS"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Particulars :"
        '
        'txtAmoRecTotal
        '
        Me.txtAmoRecTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtAmoRecTotal.Enabled = False
        Me.txtAmoRecTotal.Location = New System.Drawing.Point(603, 397)
        Me.txtAmoRecTotal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRecTotal.MaxLength = 15
        Me.txtAmoRecTotal.Name = "txtAmoRecTotal"
        Me.txtAmoRecTotal.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRecTotal.TabIndex = 63
        Me.txtAmoRecTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRecTotal.ThemeName = "ValrelixETDS"
        '
        'txtTP12
        '
        Me.txtTP12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP12.Enabled = False
        Me.txtTP12.Location = New System.Drawing.Point(766, 364)
        Me.txtTP12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP12.MaxLength = 15
        Me.txtTP12.Name = "txtTP12"
        Me.txtTP12.Size = New System.Drawing.Size(119, 20)
        Me.txtTP12.TabIndex = 61
        Me.txtTP12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP12.ThemeName = "ValrelixETDS"
        '
        'txtTP1
        '
        Me.txtTP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP1.Enabled = False
        Me.txtTP1.Location = New System.Drawing.Point(766, 78)
        Me.txtTP1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP1.MaxLength = 15
        Me.txtTP1.Name = "txtTP1"
        Me.txtTP1.Size = New System.Drawing.Size(119, 20)
        Me.txtTP1.TabIndex = 6
        Me.txtTP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP1.ThemeName = "ValrelixETDS"
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(447, 437)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 65
        Me.btnSave.Text = "Save"
        '
        'txtAmoRec1
        '
        Me.txtAmoRec1.BackColor = System.Drawing.Color.White
        Me.txtAmoRec1.Location = New System.Drawing.Point(603, 78)
        Me.txtAmoRec1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec1.MaxLength = 15
        Me.txtAmoRec1.Name = "txtAmoRec1"
        Me.txtAmoRec1.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec1.TabIndex = 5
        Me.txtAmoRec1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec1.ThemeName = "ValrelixETDS"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Month"
        '
        'txtAmoRec12
        '
        Me.txtAmoRec12.BackColor = System.Drawing.Color.White
        Me.txtAmoRec12.Location = New System.Drawing.Point(603, 364)
        Me.txtAmoRec12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec12.MaxLength = 15
        Me.txtAmoRec12.Name = "txtAmoRec12"
        Me.txtAmoRec12.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec12.TabIndex = 60
        Me.txtAmoRec12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec12.ThemeName = "ValrelixETDS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(279, 32)
        Me.Label4.MaximumSize = New System.Drawing.Size(140, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(119, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Asset used in month"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(600, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(119, 33)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Amount recovered from employee"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(771, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 34)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Taxable value of perquisite"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtTP11
        '
        Me.txtTP11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP11.Enabled = False
        Me.txtTP11.Location = New System.Drawing.Point(766, 338)
        Me.txtTP11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP11.MaxLength = 15
        Me.txtTP11.Name = "txtTP11"
        Me.txtTP11.Size = New System.Drawing.Size(119, 20)
        Me.txtTP11.TabIndex = 56
        Me.txtTP11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP11.ThemeName = "ValrelixETDS"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 78)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "April"
        '
        'txtTP10
        '
        Me.txtTP10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP10.Enabled = False
        Me.txtTP10.Location = New System.Drawing.Point(766, 312)
        Me.txtTP10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP10.MaxLength = 15
        Me.txtTP10.Name = "txtTP10"
        Me.txtTP10.Size = New System.Drawing.Size(119, 20)
        Me.txtTP10.TabIndex = 51
        Me.txtTP10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP10.ThemeName = "ValrelixETDS"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "May"
        '
        'txtAmoRec11
        '
        Me.txtAmoRec11.BackColor = System.Drawing.Color.White
        Me.txtAmoRec11.Location = New System.Drawing.Point(603, 338)
        Me.txtAmoRec11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec11.MaxLength = 15
        Me.txtAmoRec11.Name = "txtAmoRec11"
        Me.txtAmoRec11.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec11.TabIndex = 55
        Me.txtAmoRec11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec11.ThemeName = "ValrelixETDS"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 130)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "June"
        '
        'txtAmoRec10
        '
        Me.txtAmoRec10.BackColor = System.Drawing.Color.White
        Me.txtAmoRec10.Location = New System.Drawing.Point(603, 312)
        Me.txtAmoRec10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec10.MaxLength = 15
        Me.txtAmoRec10.Name = "txtAmoRec10"
        Me.txtAmoRec10.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec10.TabIndex = 50
        Me.txtAmoRec10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec10.ThemeName = "ValrelixETDS"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 156)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "July"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 182)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "August"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 208)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "September"
        '
        'txtTP9
        '
        Me.txtTP9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP9.Enabled = False
        Me.txtTP9.Location = New System.Drawing.Point(766, 286)
        Me.txtTP9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP9.MaxLength = 15
        Me.txtTP9.Name = "txtTP9"
        Me.txtTP9.Size = New System.Drawing.Size(119, 20)
        Me.txtTP9.TabIndex = 46
        Me.txtTP9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP9.ThemeName = "ValrelixETDS"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 234)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 13)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "October"
        '
        'txtTP5
        '
        Me.txtTP5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP5.Enabled = False
        Me.txtTP5.Location = New System.Drawing.Point(766, 182)
        Me.txtTP5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP5.MaxLength = 15
        Me.txtTP5.Name = "txtTP5"
        Me.txtTP5.Size = New System.Drawing.Size(119, 20)
        Me.txtTP5.TabIndex = 26
        Me.txtTP5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP5.ThemeName = "ValrelixETDS"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 260)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(59, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "November"
        '
        'txtAmoRec9
        '
        Me.txtAmoRec9.BackColor = System.Drawing.Color.White
        Me.txtAmoRec9.Location = New System.Drawing.Point(603, 286)
        Me.txtAmoRec9.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec9.MaxLength = 15
        Me.txtAmoRec9.Name = "txtAmoRec9"
        Me.txtAmoRec9.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec9.TabIndex = 45
        Me.txtAmoRec9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec9.ThemeName = "ValrelixETDS"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 286)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "December"
        '
        'txtAmoRec5
        '
        Me.txtAmoRec5.BackColor = System.Drawing.Color.White
        Me.txtAmoRec5.Location = New System.Drawing.Point(603, 182)
        Me.txtAmoRec5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec5.MaxLength = 15
        Me.txtAmoRec5.Name = "txtAmoRec5"
        Me.txtAmoRec5.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec5.TabIndex = 25
        Me.txtAmoRec5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec5.ThemeName = "ValrelixETDS"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 364)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "March"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 312)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(46, 13)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "January"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 338)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 13)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "February"
        '
        'txtTP8
        '
        Me.txtTP8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP8.Enabled = False
        Me.txtTP8.Location = New System.Drawing.Point(766, 260)
        Me.txtTP8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP8.MaxLength = 15
        Me.txtTP8.Name = "txtTP8"
        Me.txtTP8.Size = New System.Drawing.Size(119, 20)
        Me.txtTP8.TabIndex = 41
        Me.txtTP8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP8.ThemeName = "ValrelixETDS"
        '
        'txtTP4
        '
        Me.txtTP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP4.Enabled = False
        Me.txtTP4.Location = New System.Drawing.Point(766, 156)
        Me.txtTP4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP4.MaxLength = 15
        Me.txtTP4.Name = "txtTP4"
        Me.txtTP4.Size = New System.Drawing.Size(119, 20)
        Me.txtTP4.TabIndex = 21
        Me.txtTP4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP4.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec8
        '
        Me.txtAmoRec8.BackColor = System.Drawing.Color.White
        Me.txtAmoRec8.Location = New System.Drawing.Point(603, 260)
        Me.txtAmoRec8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec8.MaxLength = 15
        Me.txtAmoRec8.Name = "txtAmoRec8"
        Me.txtAmoRec8.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec8.TabIndex = 40
        Me.txtAmoRec8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec8.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec4
        '
        Me.txtAmoRec4.BackColor = System.Drawing.Color.White
        Me.txtAmoRec4.Location = New System.Drawing.Point(603, 156)
        Me.txtAmoRec4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec4.MaxLength = 15
        Me.txtAmoRec4.Name = "txtAmoRec4"
        Me.txtAmoRec4.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec4.TabIndex = 20
        Me.txtAmoRec4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec4.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec2
        '
        Me.txtAmoRec2.BackColor = System.Drawing.Color.White
        Me.txtAmoRec2.Location = New System.Drawing.Point(603, 104)
        Me.txtAmoRec2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec2.MaxLength = 15
        Me.txtAmoRec2.Name = "txtAmoRec2"
        Me.txtAmoRec2.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec2.TabIndex = 10
        Me.txtAmoRec2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec2.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec6
        '
        Me.txtAmoRec6.BackColor = System.Drawing.Color.White
        Me.txtAmoRec6.Location = New System.Drawing.Point(603, 208)
        Me.txtAmoRec6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec6.MaxLength = 15
        Me.txtAmoRec6.Name = "txtAmoRec6"
        Me.txtAmoRec6.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec6.TabIndex = 30
        Me.txtAmoRec6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec6.ThemeName = "ValrelixETDS"
        '
        'txtTP7
        '
        Me.txtTP7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP7.Enabled = False
        Me.txtTP7.Location = New System.Drawing.Point(766, 234)
        Me.txtTP7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP7.MaxLength = 15
        Me.txtTP7.Name = "txtTP7"
        Me.txtTP7.Size = New System.Drawing.Size(119, 20)
        Me.txtTP7.TabIndex = 36
        Me.txtTP7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP7.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec3
        '
        Me.txtAmoRec3.BackColor = System.Drawing.Color.White
        Me.txtAmoRec3.Location = New System.Drawing.Point(603, 130)
        Me.txtAmoRec3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec3.MaxLength = 15
        Me.txtAmoRec3.Name = "txtAmoRec3"
        Me.txtAmoRec3.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec3.TabIndex = 15
        Me.txtAmoRec3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec3.ThemeName = "ValrelixETDS"
        '
        'txtTP3
        '
        Me.txtTP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP3.Enabled = False
        Me.txtTP3.Location = New System.Drawing.Point(766, 130)
        Me.txtTP3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP3.MaxLength = 15
        Me.txtTP3.Name = "txtTP3"
        Me.txtTP3.Size = New System.Drawing.Size(119, 20)
        Me.txtTP3.TabIndex = 16
        Me.txtTP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP3.ThemeName = "ValrelixETDS"
        '
        'txtAmoRec7
        '
        Me.txtAmoRec7.BackColor = System.Drawing.Color.White
        Me.txtAmoRec7.Location = New System.Drawing.Point(603, 234)
        Me.txtAmoRec7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmoRec7.MaxLength = 15
        Me.txtAmoRec7.Name = "txtAmoRec7"
        Me.txtAmoRec7.Size = New System.Drawing.Size(119, 20)
        Me.txtAmoRec7.TabIndex = 35
        Me.txtAmoRec7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmoRec7.ThemeName = "ValrelixETDS"
        '
        'txtTP6
        '
        Me.txtTP6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP6.Enabled = False
        Me.txtTP6.Location = New System.Drawing.Point(766, 208)
        Me.txtTP6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP6.MaxLength = 15
        Me.txtTP6.Name = "txtTP6"
        Me.txtTP6.Size = New System.Drawing.Size(119, 20)
        Me.txtTP6.TabIndex = 31
        Me.txtTP6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP6.ThemeName = "ValrelixETDS"
        '
        'txtTP2
        '
        Me.txtTP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTP2.Enabled = False
        Me.txtTP2.Location = New System.Drawing.Point(766, 104)
        Me.txtTP2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTP2.MaxLength = 15
        Me.txtTP2.Name = "txtTP2"
        Me.txtTP2.Size = New System.Drawing.Size(119, 20)
        Me.txtTP2.TabIndex = 11
        Me.txtTP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTP2.ThemeName = "ValrelixETDS"
        '
        'frmUseOfMovableAssetInfoPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(939, 473)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmUseOfMovableAssetInfoPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Use of movable assets"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.txtRentPaidTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRentPaid7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxablePerquisiteTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.txtActualCostOfAsset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NameOfPerquisitetxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRecTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmoRec7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class

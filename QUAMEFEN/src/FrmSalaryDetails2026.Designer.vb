Partial Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    Public Shared IsImportFromExcelData As Boolean = False

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld1b As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld4b As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld4c As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtFld6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld9I As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld9II As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnOpenSection80C As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnOpenSectionOthers As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnOpenAllowances As Telerik.WinControls.UI.RadButton
    Friend WithEvents PnlAllowances As System.Windows.Forms.Panel
    Friend WithEvents Button6 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelTitle As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label42 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld1c As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label43 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PnlChapVIA80C As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label44 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label45 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnOKChapVIA80c As Telerik.WinControls.UI.RadButton
    Friend WithEvents PnlChapterVIAOthers As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label46 As Telerik.WinControls.UI.RadLabel

    'The designer layout of this form is not in the repository. It is built here from the layout of FrmSalaryDetails2026Revised,
    'which shows the same fields; the controls that form lacks are created and placed after it.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewComboBoxColumn1 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn7 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewDecimalColumn1 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewTextBoxColumn8 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn9 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn10 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewComboBoxColumn2 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn
        Dim GridViewComboBoxColumn3 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn
        Dim GridViewDecimalColumn2 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn3 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn4 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewTextBoxColumn11 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn12 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn13 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewComboBoxColumn4 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn
        Dim GridViewTextBoxColumn14 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewDecimalColumn5 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn6 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim GridViewDecimalColumn7 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim RadListDataItem7 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Dim RadListDataItem8 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Dim RadListDataItem9 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Dim RadListDataItem10 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Dim GridViewTextBoxColumn15 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn16 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn17 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn18 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn19 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewComboBoxColumn5 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn
        Dim GridViewTextBoxColumn20 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn21 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewDecimalColumn8 As Telerik.WinControls.UI.GridViewDecimalColumn = New Telerik.WinControls.UI.GridViewDecimalColumn
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Dim RadListDataItem3 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Me.components = New System.ComponentModel.Container()
        Me.RadTextBox1 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadTextBox1.Name = "RadTextBox1"
        Me.CommandBarButtonCreateEmpMaster = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarButtonCreateEmpMaster.Name = "CommandBarButtonCreateEmpMaster"
        Me.Label5 = New Label()
        Me.Label5.Name = "Label5"
        Me.btnSalaryDetails = New Telerik.WinControls.UI.RadButton()
        Me.btnSalaryDetails.Name = "btnSalaryDetails"
        Me.btnAllowances = New Telerik.WinControls.UI.RadButton()
        Me.btnAllowances.Name = "btnAllowances"
        Me.btnPerquisite = New Telerik.WinControls.UI.RadButton()
        Me.btnPerquisite.Name = "btnPerquisite"
        Me.Timer1 = New Timer(Me.components)
        Me.cmbSpeciNonSpeci = New Telerik.WinControls.UI.RadDropDownList()
        Me.cmbSpeciNonSpeci.Name = "cmbSpeciNonSpeci"
        Me.RadLabel16 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel16.Name = "RadLabel16"
        Me.RadLabel17 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel17.Name = "RadLabel17"
        Me.txtAcknowForm39 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAcknowForm39.Name = "txtAcknowForm39"
        Me.txtArrearsAdvancePaid157 = New Telerik.WinControls.UI.RadTextBox()
        Me.txtArrearsAdvancePaid157.Name = "txtArrearsAdvancePaid157"
        Me.RadLabel18 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel18.Name = "RadLabel18"
        Me.RadLabel19 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel19.Name = "RadLabel19"
        Me.RadLabel20 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel20.Name = "RadLabel20"
        Me.Button3 = New Telerik.WinControls.UI.RadButton()
        Me.Button3.Name = "Button3"
        Me.RadCommandBar1 = New Telerik.WinControls.UI.RadCommandBar()
        Me.RadCommandBar1.Name = "RadCommandBar1"
        Me.CommandBarRowElement1 = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.CommandBarRowElement1.Name = "CommandBarRowElement1"
        Me.CommandBarStripElement1 = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.CommandBarStripElement1.Name = "CommandBarStripElement1"
        Me.ToolStripButton3 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton4 = New Telerik.WinControls.UI.CommandBarButton()
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.CommandBarButton1 = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarButton1.Name = "CommandBarButton1"
        Me.RadLabel337A = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel337A.Name = "RadLabel337A"
        Dim RadListDataItem4 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
        Me.TxtFld1a = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtFld1b = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtFld2 = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtFld4b = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld4c = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtFld6 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld7 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld8 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld9I = New Telerik.WinControls.UI.RadTextBox()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld9II = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld12 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label18 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld11 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label19 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld10 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label20 = New Telerik.WinControls.UI.RadLabel()
        Me.PnlAllowances = New System.Windows.Forms.Panel()
        Me.DGVAllowances = New Telerik.WinControls.UI.RadGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelTitle = New Telerik.WinControls.UI.RadLabel()
        Me.Label42 = New Telerik.WinControls.UI.RadLabel()
        Me.Button6 = New Telerik.WinControls.UI.RadButton()
        Me.BtnOpenAllowances = New Telerik.WinControls.UI.RadButton()
        Me.BtnOpenSectionOthers = New Telerik.WinControls.UI.RadButton()
        Me.BtnOpenSection80C = New Telerik.WinControls.UI.RadButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.TxtFld1c = New Telerik.WinControls.UI.RadTextBox()
        Me.PnlChapVIA80C = New System.Windows.Forms.Panel()
        Me.DgvChapterVIA80C = New Telerik.WinControls.UI.RadGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label44 = New Telerik.WinControls.UI.RadLabel()
        Me.Label45 = New Telerik.WinControls.UI.RadLabel()
        Me.BtnOKChapVIA80c = New Telerik.WinControls.UI.RadButton()
        Me.PnlChapterVIAOthers = New System.Windows.Forms.Panel()
        Me.DgvChapterVIAOthers = New Telerik.WinControls.UI.RadGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label46 = New Telerik.WinControls.UI.RadLabel()
        Me.Label47 = New Telerik.WinControls.UI.RadLabel()
        Me.Button11 = New Telerik.WinControls.UI.RadButton()
        Me.LblName = New Telerik.WinControls.UI.RadLabel()
        Me.txtName = New Telerik.WinControls.UI.RadTextBox()
        Me.DateTimePickerDOB = New WinFormsStandIn.DateTimePicker()
        Me.Label40 = New Telerik.WinControls.UI.RadLabel()
        Me.Label48 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbGender = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label49 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtPAN = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtRebate = New Telerik.WinControls.UI.RadTextBox()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.txtAftRebate = New Telerik.WinControls.UI.RadTextBox()
        Me.Label21 = New Telerik.WinControls.UI.RadLabel()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.TxtFld17 = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtFld16 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld15 = New Telerik.WinControls.UI.RadTextBox()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.Label14 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld13III = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFld16Edit = New Telerik.WinControls.UI.RadTextBox()
        Me.Label15 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtSHEC = New Telerik.WinControls.UI.RadTextBox()
        Me.Label50 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtEcess = New Telerik.WinControls.UI.RadTextBox()
        Me.Label16 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtSurcharge = New Telerik.WinControls.UI.RadTextBox()
        Me.Label17 = New Telerik.WinControls.UI.RadLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadLabel14 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtFld388A = New Telerik.WinControls.UI.RadTextBox()
        Me.Label26 = New Telerik.WinControls.UI.RadLabel()
        Me.txtWholeTax = New Telerik.WinControls.UI.RadTextBox()
        Me.txtTaxDed = New Telerik.WinControls.UI.RadTextBox()
        Me.Label23 = New Telerik.WinControls.UI.RadLabel()
        Me.Label22 = New Telerik.WinControls.UI.RadLabel()
        Me.txtTaxSal = New Telerik.WinControls.UI.RadTextBox()
        Me.Label24 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbYesNo = New Telerik.WinControls.UI.RadDropDownList()
        Me.txt337Total = New Telerik.WinControls.UI.RadTextBox()
        Me.Label27 = New Telerik.WinControls.UI.RadLabel()
        Me.Label32 = New Telerik.WinControls.UI.RadLabel()
        Me.Label33 = New Telerik.WinControls.UI.RadLabel()
        Me.txtTotalSal = New Telerik.WinControls.UI.RadTextBox()
        Me.RadScrollablePanel1 = New Telerik.WinControls.UI.RadScrollablePanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.pnlGratuity = New System.Windows.Forms.Panel()
        Me.DGVGratuity = New Telerik.WinControls.UI.RadGridView()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.RadLabel13 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel15 = New Telerik.WinControls.UI.RadLabel()
        Me.btnSaveGrauity = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel10 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.chkSuperAnnuationCheck = New Telerik.WinControls.UI.RadCheckBox()
        Me.RadLabel8 = New Telerik.WinControls.UI.RadLabel()
        Me.chkHRACheck = New Telerik.WinControls.UI.RadCheckBox()
        Me.Label25 = New Telerik.WinControls.UI.RadLabel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label43 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.txtHPIncome = New Telerik.WinControls.UI.RadTextBox()
        Me.txtOtherSource1922B = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel11 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel9 = New Telerik.WinControls.UI.RadLabel()
        Me.ChkStandarddeduction = New System.Windows.Forms.CheckBox()
        Me.TxtFld337A = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel7 = New Telerik.WinControls.UI.RadLabel()
        Me.btnHousingLoan = New Telerik.WinControls.UI.RadButton()
        Me.chkHousingLoanCheck = New Telerik.WinControls.UI.RadCheckBox()
        Me.btnSuperAnnuation = New Telerik.WinControls.UI.RadButton()
        Me.btnHRADetails = New Telerik.WinControls.UI.RadButton()
        Me.PanelSuperAnnuation = New System.Windows.Forms.Panel()
        Me.DgvSuperannuation = New Telerik.WinControls.UI.RadGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.btnSuperannuationSave = New Telerik.WinControls.UI.RadButton()
        Me.PanelHousingLoan = New System.Windows.Forms.Panel()
        Me.DgvLender = New Telerik.WinControls.UI.RadGridView()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.btnLenderSave = New Telerik.WinControls.UI.RadButton()
        Me.PanelHRA = New System.Windows.Forms.Panel()
        Me.DgvLandLord = New Telerik.WinControls.UI.RadGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.btnLandlordSave = New Telerik.WinControls.UI.RadButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CmbIsNewResimeYesNo = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel12 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbIsNewResimeNoYes = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.btnOpenGratuity = New Telerik.WinControls.UI.RadButton()
        CType(Me.TxtFld1a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld1b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld4b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld4c, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld9I, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld9II, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlAllowances.SuspendLayout()
        CType(Me.DGVAllowances, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVAllowances.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.LabelTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnOpenAllowances, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnOpenSectionOthers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnOpenSection80C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld1c, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlChapVIA80C.SuspendLayout()
        CType(Me.DgvChapterVIA80C, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvChapterVIA80C.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnOKChapVIA80c, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlChapterVIAOthers.SuspendLayout()
        CType(Me.DgvChapterVIAOthers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvChapterVIAOthers.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbGender, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtPAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtRebate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAftRebate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld13III, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFld16Edit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSHEC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtEcess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSurcharge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.RadLabel14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld388A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWholeTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxDed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxSal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbYesNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt337Total, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalSal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadScrollablePanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadScrollablePanel1.PanelContainer.SuspendLayout()
        Me.RadScrollablePanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.pnlGratuity.SuspendLayout()
        CType(Me.DGVGratuity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVGratuity.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel11.SuspendLayout()
        CType(Me.RadLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSaveGrauity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.chkSuperAnnuationCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHRACheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHPIncome, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherSource1922B, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtFld337A, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHousingLoan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHousingLoanCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSuperAnnuation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnHRADetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSuperAnnuation.SuspendLayout()
        CType(Me.DgvSuperannuation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvSuperannuation.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSuperannuationSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelHousingLoan.SuspendLayout()
        CType(Me.DgvLender, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvLender.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnLenderSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelHRA.SuspendLayout()
        CType(Me.DgvLandLord, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvLandLord.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnLandlordSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.CmbIsNewResimeYesNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbIsNewResimeNoYes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me.btnOpenGratuity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.TxtFld1a.Location = New System.Drawing.Point(671, 11)
        Me.TxtFld1a.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld1a.MaxLength = 15
        Me.TxtFld1a.Name = "TxtFld1a"
        Me.TxtFld1a.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld1a.TabIndex = 0
        Me.TxtFld1a.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtFld1b.Location = New System.Drawing.Point(671, 33)
        Me.TxtFld1b.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld1b.MaxLength = 15
        Me.TxtFld1b.Name = "TxtFld1b"
        Me.TxtFld1b.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld1b.TabIndex = 1
        Me.TxtFld1b.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtFld2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TxtFld2.Location = New System.Drawing.Point(671, 77)
        Me.TxtFld2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld2.MaxLength = 15
        Me.TxtFld2.Name = "TxtFld2"
        Me.TxtFld2.ReadOnly = True
        Me.TxtFld2.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld2.TabIndex = 4
        Me.TxtFld2.TabStop = False
        Me.TxtFld2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtFld4b.Location = New System.Drawing.Point(671, 227)
        Me.TxtFld4b.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld4b.MaxLength = 15
        Me.TxtFld4b.Name = "TxtFld4b"
        Me.TxtFld4b.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld4b.TabIndex = 4
        Me.TxtFld4b.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(43, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(166, 18)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Total Deduction u/s 16(ii)"
        Me.TxtFld4c.Location = New System.Drawing.Point(671, 250)
        Me.TxtFld4c.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld4c.MaxLength = 15
        Me.TxtFld4c.Name = "TxtFld4c"
        Me.TxtFld4c.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld4c.TabIndex = 5
        Me.TxtFld4c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtFld6.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TxtFld6.Location = New System.Drawing.Point(671, 273)
        Me.TxtFld6.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld6.MaxLength = 15
        Me.TxtFld6.Name = "TxtFld6"
        Me.TxtFld6.ReadOnly = True
        Me.TxtFld6.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld6.TabIndex = 7
        Me.TxtFld6.TabStop = False
        Me.TxtFld6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(43, 277)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(494, 18)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Income Chargeable under the head salaries [338 + 339 - (348 + 349 + 350)]"
        Me.TxtFld7.Location = New System.Drawing.Point(581, 294)
        Me.TxtFld7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld7.MaxLength = 15
        Me.TxtFld7.Name = "TxtFld7"
        Me.TxtFld7.Size = New System.Drawing.Size(62, 20)
        Me.TxtFld7.TabIndex = 141
        Me.TxtFld7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtFld7.Visible = False
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(43, 297)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(205, 18)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Income (Incluing loss from H.P)"
        Me.TxtFld8.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TxtFld8.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtFld8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtFld8.Location = New System.Drawing.Point(671, 360)
        Me.TxtFld8.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld8.MaxLength = 15
        Me.TxtFld8.Name = "TxtFld8"
        Me.TxtFld8.ReadOnly = True
        Me.TxtFld8.Size = New System.Drawing.Size(141, 22)
        Me.TxtFld8.TabIndex = 9
        Me.TxtFld8.TabStop = False
        Me.TxtFld8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 358)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(284, 18)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "355  Gross Total Income (351 + 352 + 354)"
        Me.TxtFld9I.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TxtFld9I.Location = New System.Drawing.Point(671, 385)
        Me.TxtFld9I.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld9I.MaxLength = 15
        Me.TxtFld9I.Name = "TxtFld9I"
        Me.TxtFld9I.ReadOnly = True
        Me.TxtFld9I.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld9I.TabIndex = 10
        Me.TxtFld9I.TabStop = False
        Me.TxtFld9I.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label9.AutoSize = False
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(36, 381)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(501, 34)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Amount Deductible under section 80C,80CCC and 80CCD1 (Total to be limited to amou" & "nt Specified in section 80CCE)"
        Me.TxtFld9II.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TxtFld9II.Location = New System.Drawing.Point(671, 416)
        Me.TxtFld9II.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld9II.MaxLength = 15
        Me.TxtFld9II.Name = "TxtFld9II"
        Me.TxtFld9II.ReadOnly = True
        Me.TxtFld9II.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld9II.TabIndex = 11
        Me.TxtFld9II.TabStop = False
        Me.TxtFld9II.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label10.AutoSize = False
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(36, 413)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(438, 32)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Amount Deductible under any other provision of chapter VI-A (Indicate relevant se" & "ction and amount deductible)"
        Me.TxtFld12.Location = New System.Drawing.Point(671, 488)
        Me.TxtFld12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld12.MaxLength = 15
        Me.TxtFld12.Name = "TxtFld12"
        Me.TxtFld12.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld12.TabIndex = 9
        Me.TxtFld12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(5, 492)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(285, 18)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "381  Total Tax(Income tax on total Income )"
        Me.TxtFld11.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TxtFld11.Location = New System.Drawing.Point(672, 464)
        Me.TxtFld11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld11.MaxLength = 15
        Me.TxtFld11.Name = "TxtFld11"
        Me.TxtFld11.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld11.TabIndex = 13
        Me.TxtFld11.TabStop = False
        Me.TxtFld11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 469)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(250, 18)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "380  Total Taxable Income (355 - 379)"
        Me.TxtFld10.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TxtFld10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtFld10.Location = New System.Drawing.Point(672, 441)
        Me.TxtFld10.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld10.MaxLength = 15
        Me.TxtFld10.Name = "TxtFld10"
        Me.TxtFld10.ReadOnly = True
        Me.TxtFld10.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld10.TabIndex = 12
        Me.TxtFld10.TabStop = False
        Me.TxtFld10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, 447)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(446, 18)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "379  Total amount deductible under chapter VI-A (Sum of 357 to 379)"
        Me.PnlAllowances.BackColor = System.Drawing.Color.White
        Me.PnlAllowances.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlAllowances.Controls.Add(Me.DGVAllowances)
        Me.PnlAllowances.Controls.Add(Me.Panel2)
        Me.PnlAllowances.Controls.Add(Me.Button6)
        Me.PnlAllowances.Location = New System.Drawing.Point(111, 339)
        Me.PnlAllowances.Name = "PnlAllowances"
        Me.PnlAllowances.Size = New System.Drawing.Size(233, 81)
        Me.PnlAllowances.TabIndex = 69
        Me.PnlAllowances.Visible = False
        Me.DGVAllowances.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVAllowances.HideSelection = True
        Me.DGVAllowances.Location = New System.Drawing.Point(6, 24)
        Me.DGVAllowances.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.DGVAllowances.MasterTemplate.AllowCellContextMenu = False
        Me.DGVAllowances.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVAllowances.MasterTemplate.AllowColumnReorder = False
        Me.DGVAllowances.MasterTemplate.AllowDragToGroup = False
        Me.DGVAllowances.MasterTemplate.AutoGenerateColumns = False
        GridViewTextBoxColumn1.HeaderText = "RecordFlag"
        GridViewTextBoxColumn1.IsVisible = False
        GridViewTextBoxColumn1.Name = "RecordFlag"
        GridViewTextBoxColumn2.HeaderText = "OrgId"
        GridViewTextBoxColumn2.IsVisible = False
        GridViewTextBoxColumn2.Name = "OrgId"
        GridViewTextBoxColumn3.HeaderText = "SalaryId"
        GridViewTextBoxColumn3.IsVisible = False
        GridViewTextBoxColumn3.Name = "SalaryId"
        GridViewTextBoxColumn4.HeaderText = "RowId"
        GridViewTextBoxColumn4.IsVisible = False
        GridViewTextBoxColumn4.Name = "RowId"
        GridViewTextBoxColumn5.HeaderText = "FinYear"
        GridViewTextBoxColumn5.IsVisible = False
        GridViewTextBoxColumn5.Name = "FinYear"
        GridViewComboBoxColumn1.HeaderText = "Exempt Income detail"
        GridViewComboBoxColumn1.Name = "ExemptSection"
        GridViewComboBoxColumn1.Width = 350
        GridViewTextBoxColumn6.HeaderText = "Section"
        GridViewTextBoxColumn6.Name = "Section"
        GridViewTextBoxColumn6.Width = 150
        GridViewTextBoxColumn7.HeaderText = "Description"
        GridViewTextBoxColumn7.Name = "AllDesc"
        GridViewTextBoxColumn7.Width = 300
        GridViewDecimalColumn1.HeaderText = "Amount"
        GridViewDecimalColumn1.Name = "AllAmt"
        GridViewDecimalColumn1.Width = 150
        Me.DGVAllowances.MasterTemplate.Columns.Add(GridViewTextBoxColumn1)
        Me.DGVAllowances.MasterTemplate.Columns.Add(GridViewTextBoxColumn2)
        Me.DGVAllowances.MasterTemplate.Columns.Add(GridViewTextBoxColumn3)
        Me.DGVAllowances.MasterTemplate.Columns.Add(GridViewTextBoxColumn4)
        Me.DGVAllowances.MasterTemplate.Columns.Add(GridViewTextBoxColumn5)
        Me.DGVAllowances.MasterTemplate.Columns.Add(GridViewComboBoxColumn1)
        Me.DGVAllowances.MasterTemplate.Columns.Add(GridViewTextBoxColumn6)
        Me.DGVAllowances.MasterTemplate.Columns.Add(GridViewTextBoxColumn7)
        Me.DGVAllowances.MasterTemplate.Columns.Add(GridViewDecimalColumn1)
        Me.DGVAllowances.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVAllowances.MasterTemplate.EnableGrouping = False
        Me.DGVAllowances.MasterTemplate.EnableSorting = False
        Me.DGVAllowances.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.DGVAllowances.MasterTemplate.ShowFilteringRow = False
        Me.DGVAllowances.Name = "DGVAllowances"
        Me.DGVAllowances.ShowGroupPanel = False
        Me.DGVAllowances.Size = New System.Drawing.Size(221, 23)
        Me.DGVAllowances.TabIndex = 6
        Me.DGVAllowances.Text = "RadGridView1"
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Panel2.Controls.Add(Me.LabelTitle)
        Me.Panel2.Controls.Add(Me.Label42)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.ForeColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(231, 23)
        Me.Panel2.TabIndex = 3
        Me.LabelTitle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTitle.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitle.ForeColor = System.Drawing.Color.White
        Me.LabelTitle.Location = New System.Drawing.Point(3, 2)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(169, 20)
        Me.LabelTitle.TabIndex = 1
        Me.LabelTitle.Text = "EmployeeAllowances"
        Me.LabelTitle.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label42.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label42.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Label42.Location = New System.Drawing.Point(214, 1)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(13, 18)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "X"
        Me.Label42.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Location = New System.Drawing.Point(147, 50)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(79, 24)
        Me.Button6.TabIndex = 1
        Me.Button6.Text = "Save"
        Me.BtnOpenAllowances.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnOpenAllowances.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnOpenAllowances.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOpenAllowances.ForeColor = System.Drawing.Color.Black
        Me.BtnOpenAllowances.Location = New System.Drawing.Point(577, 78)
        Me.BtnOpenAllowances.MinimumSize = New System.Drawing.Size(70, 20)
        Me.BtnOpenAllowances.Name = "BtnOpenAllowances"
        Me.BtnOpenAllowances.RootElement.MinSize = New System.Drawing.Size(70, 20)
        Me.BtnOpenAllowances.Size = New System.Drawing.Size(88, 22)
        Me.BtnOpenAllowances.TabIndex = 3
        Me.BtnOpenAllowances.Text = "Add &Details"
        Me.BtnOpenSectionOthers.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnOpenSectionOthers.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnOpenSectionOthers.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOpenSectionOthers.ForeColor = System.Drawing.Color.Black
        Me.BtnOpenSectionOthers.Location = New System.Drawing.Point(577, 416)
        Me.BtnOpenSectionOthers.MinimumSize = New System.Drawing.Size(70, 20)
        Me.BtnOpenSectionOthers.Name = "BtnOpenSectionOthers"
        Me.BtnOpenSectionOthers.RootElement.MinSize = New System.Drawing.Size(70, 20)
        Me.BtnOpenSectionOthers.Size = New System.Drawing.Size(88, 21)
        Me.BtnOpenSectionOthers.TabIndex = 8
        Me.BtnOpenSectionOthers.Text = "Add Details"
        Me.BtnOpenSection80C.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnOpenSection80C.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnOpenSection80C.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOpenSection80C.ForeColor = System.Drawing.Color.Black
        Me.BtnOpenSection80C.Location = New System.Drawing.Point(577, 385)
        Me.BtnOpenSection80C.MinimumSize = New System.Drawing.Size(70, 20)
        Me.BtnOpenSection80C.Name = "BtnOpenSection80C"
        Me.BtnOpenSection80C.RootElement.MinSize = New System.Drawing.Size(70, 20)
        Me.BtnOpenSection80C.Size = New System.Drawing.Size(88, 21)
        Me.BtnOpenSection80C.TabIndex = 7
        Me.BtnOpenSection80C.Text = "Add Details"
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(51, 22)
        Me.ToolStripButton1.Text = "Save"
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(53, 22)
        Me.ToolStripButton2.Text = "Close"
        Me.TxtFld1c.Location = New System.Drawing.Point(671, 55)
        Me.TxtFld1c.MaxLength = 15
        Me.TxtFld1c.Name = "TxtFld1c"
        Me.TxtFld1c.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld1c.TabIndex = 2
        Me.TxtFld1c.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PnlChapVIA80C.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PnlChapVIA80C.BackColor = System.Drawing.Color.White
        Me.PnlChapVIA80C.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlChapVIA80C.Controls.Add(Me.DgvChapterVIA80C)
        Me.PnlChapVIA80C.Controls.Add(Me.Panel4)
        Me.PnlChapVIA80C.Controls.Add(Me.BtnOKChapVIA80c)
        Me.PnlChapVIA80C.Location = New System.Drawing.Point(-1406, 16427)
        Me.PnlChapVIA80C.Name = "PnlChapVIA80C"
        Me.PnlChapVIA80C.Size = New System.Drawing.Size(235, 150)
        Me.PnlChapVIA80C.TabIndex = 73
        Me.PnlChapVIA80C.Visible = False
        Me.DgvChapterVIA80C.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvChapterVIA80C.HideSelection = True
        Me.DgvChapterVIA80C.Location = New System.Drawing.Point(6, 24)
        Me.DgvChapterVIA80C.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.DgvChapterVIA80C.MasterTemplate.AllowCellContextMenu = False
        Me.DgvChapterVIA80C.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DgvChapterVIA80C.MasterTemplate.AllowColumnReorder = False
        Me.DgvChapterVIA80C.MasterTemplate.AllowDragToGroup = False
        GridViewTextBoxColumn8.HeaderText = "Orgid"
        GridViewTextBoxColumn8.IsVisible = False
        GridViewTextBoxColumn8.Name = "ColumnOrgid80C"
        GridViewTextBoxColumn9.HeaderText = "SalaryID"
        GridViewTextBoxColumn9.IsVisible = False
        GridViewTextBoxColumn9.Name = "ColumnSalaryID80C"
        GridViewTextBoxColumn10.HeaderText = "RowID"
        GridViewTextBoxColumn10.IsVisible = False
        GridViewTextBoxColumn10.Name = "ColumnRowID80C"
        GridViewComboBoxColumn2.HeaderText = "Section"
        GridViewComboBoxColumn2.Name = "ColumnSection80C"
        GridViewComboBoxColumn2.Width = 100
        GridViewComboBoxColumn3.HeaderText = "Description"
        GridViewComboBoxColumn3.Name = "ColumnDescription80C"
        GridViewComboBoxColumn3.Width = 150
        GridViewDecimalColumn2.HeaderText = "Gross Amount"
        GridViewDecimalColumn2.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn2.Name = "ColumnGrossAmt80C"
        GridViewDecimalColumn2.ShowUpDownButtons = False
        GridViewDecimalColumn2.Width = 120
        GridViewDecimalColumn3.HeaderText = "Qualifying Amount"
        GridViewDecimalColumn3.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn3.Name = "ColumnQualifyingAmt80C"
        GridViewDecimalColumn3.ShowUpDownButtons = False
        GridViewDecimalColumn3.Width = 120
        GridViewDecimalColumn4.HeaderText = "Deductible Amount"
        GridViewDecimalColumn4.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn4.Name = "ColumnDeductibleAmt80C"
        GridViewDecimalColumn4.ShowUpDownButtons = False
        GridViewDecimalColumn4.Width = 120
        Me.DgvChapterVIA80C.MasterTemplate.Columns.Add(GridViewTextBoxColumn8)
        Me.DgvChapterVIA80C.MasterTemplate.Columns.Add(GridViewTextBoxColumn9)
        Me.DgvChapterVIA80C.MasterTemplate.Columns.Add(GridViewTextBoxColumn10)
        Me.DgvChapterVIA80C.MasterTemplate.Columns.Add(GridViewComboBoxColumn2)
        Me.DgvChapterVIA80C.MasterTemplate.Columns.Add(GridViewComboBoxColumn3)
        Me.DgvChapterVIA80C.MasterTemplate.Columns.Add(GridViewDecimalColumn2)
        Me.DgvChapterVIA80C.MasterTemplate.Columns.Add(GridViewDecimalColumn3)
        Me.DgvChapterVIA80C.MasterTemplate.Columns.Add(GridViewDecimalColumn4)
        Me.DgvChapterVIA80C.MasterTemplate.EnableAlternatingRowColor = True
        Me.DgvChapterVIA80C.MasterTemplate.EnableGrouping = False
        Me.DgvChapterVIA80C.MasterTemplate.EnableSorting = False
        Me.DgvChapterVIA80C.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.DgvChapterVIA80C.MasterTemplate.ShowFilteringRow = False
        Me.DgvChapterVIA80C.Name = "DgvChapterVIA80C"
        Me.DgvChapterVIA80C.ShowGroupPanel = False
        Me.DgvChapterVIA80C.Size = New System.Drawing.Size(227, 88)
        Me.DgvChapterVIA80C.TabIndex = 8
        Me.DgvChapterVIA80C.Text = "RadGridView1"
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Panel4.Controls.Add(Me.Label44)
        Me.Panel4.Controls.Add(Me.Label45)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.ForeColor = System.Drawing.Color.Black
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(233, 23)
        Me.Panel4.TabIndex = 3
        Me.Label44.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(3, 2)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(166, 20)
        Me.Label44.TabIndex = 1
        Me.Label44.Text = "ChapterVIA U/S 80C"
        Me.Label44.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label45.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Label45.Location = New System.Drawing.Point(215, 1)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(13, 18)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "X"
        Me.Label45.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.BtnOKChapVIA80c.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOKChapVIA80c.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnOKChapVIA80c.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnOKChapVIA80c.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOKChapVIA80c.ForeColor = System.Drawing.Color.Black
        Me.BtnOKChapVIA80c.Location = New System.Drawing.Point(146, 117)
        Me.BtnOKChapVIA80c.Name = "BtnOKChapVIA80c"
        Me.BtnOKChapVIA80c.Size = New System.Drawing.Size(79, 24)
        Me.BtnOKChapVIA80c.TabIndex = 1
        Me.BtnOKChapVIA80c.Text = "Save"
        Me.PnlChapterVIAOthers.BackColor = System.Drawing.Color.White
        Me.PnlChapterVIAOthers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlChapterVIAOthers.Controls.Add(Me.DgvChapterVIAOthers)
        Me.PnlChapterVIAOthers.Controls.Add(Me.Panel6)
        Me.PnlChapterVIAOthers.Controls.Add(Me.Button11)
        Me.PnlChapterVIAOthers.Location = New System.Drawing.Point(340, 171)
        Me.PnlChapterVIAOthers.Name = "PnlChapterVIAOthers"
        Me.PnlChapterVIAOthers.Size = New System.Drawing.Size(228, 149)
        Me.PnlChapterVIAOthers.TabIndex = 70
        Me.PnlChapterVIAOthers.Visible = False
        Me.DgvChapterVIAOthers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvChapterVIAOthers.HideSelection = True
        Me.DgvChapterVIAOthers.Location = New System.Drawing.Point(6, 24)
        Me.DgvChapterVIAOthers.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.DgvChapterVIAOthers.MasterTemplate.AllowCellContextMenu = False
        Me.DgvChapterVIAOthers.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DgvChapterVIAOthers.MasterTemplate.AllowColumnReorder = False
        Me.DgvChapterVIAOthers.MasterTemplate.AllowDragToGroup = False
        GridViewTextBoxColumn11.HeaderText = "OrgID"
        GridViewTextBoxColumn11.IsVisible = False
        GridViewTextBoxColumn11.Name = "ColumnOrgidOther"
        GridViewTextBoxColumn12.HeaderText = "SalaryID"
        GridViewTextBoxColumn12.IsVisible = False
        GridViewTextBoxColumn12.Name = "ColumnSalaryIDOther"
        GridViewTextBoxColumn13.HeaderText = "RowID"
        GridViewTextBoxColumn13.IsVisible = False
        GridViewTextBoxColumn13.Name = "ColumnRowidOther"
        GridViewComboBoxColumn4.HeaderText = "Description"
        GridViewComboBoxColumn4.Name = "ColumnDescriptionOther"
        GridViewComboBoxColumn4.Width = 150
        GridViewTextBoxColumn14.HeaderText = "Section"
        GridViewTextBoxColumn14.IsVisible = False
        GridViewTextBoxColumn14.Name = "ColumnSectionOther"
        GridViewDecimalColumn5.HeaderText = "Gross Amount"
        GridViewDecimalColumn5.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn5.Name = "ColumnGrossAmtOther"
        GridViewDecimalColumn5.ShowUpDownButtons = False
        GridViewDecimalColumn5.Width = 150
        GridViewDecimalColumn6.HeaderText = "Qualifying Amount"
        GridViewDecimalColumn6.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn6.Name = "ColumnQualifyingAmtOther"
        GridViewDecimalColumn6.ShowUpDownButtons = False
        GridViewDecimalColumn6.Width = 150
        GridViewDecimalColumn7.HeaderText = "Deductible Amount"
        GridViewDecimalColumn7.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        GridViewDecimalColumn7.Name = "ColumnDeductibleAmtOther"
        GridViewDecimalColumn7.ShowUpDownButtons = False
        GridViewDecimalColumn7.Width = 150
        Me.DgvChapterVIAOthers.MasterTemplate.Columns.Add(GridViewTextBoxColumn11)
        Me.DgvChapterVIAOthers.MasterTemplate.Columns.Add(GridViewTextBoxColumn12)
        Me.DgvChapterVIAOthers.MasterTemplate.Columns.Add(GridViewTextBoxColumn13)
        Me.DgvChapterVIAOthers.MasterTemplate.Columns.Add(GridViewComboBoxColumn4)
        Me.DgvChapterVIAOthers.MasterTemplate.Columns.Add(GridViewTextBoxColumn14)
        Me.DgvChapterVIAOthers.MasterTemplate.Columns.Add(GridViewDecimalColumn5)
        Me.DgvChapterVIAOthers.MasterTemplate.Columns.Add(GridViewDecimalColumn6)
        Me.DgvChapterVIAOthers.MasterTemplate.Columns.Add(GridViewDecimalColumn7)
        Me.DgvChapterVIAOthers.MasterTemplate.EnableAlternatingRowColor = True
        Me.DgvChapterVIAOthers.MasterTemplate.EnableGrouping = False
        Me.DgvChapterVIAOthers.MasterTemplate.EnableSorting = False
        Me.DgvChapterVIAOthers.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.DgvChapterVIAOthers.MasterTemplate.ShowFilteringRow = False
        Me.DgvChapterVIAOthers.Name = "DgvChapterVIAOthers"
        Me.DgvChapterVIAOthers.ShowGroupPanel = False
        Me.DgvChapterVIAOthers.Size = New System.Drawing.Size(216, 90)
        Me.DgvChapterVIAOthers.TabIndex = 7
        Me.DgvChapterVIAOthers.Text = "RadGridView1"
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Panel6.Controls.Add(Me.Label46)
        Me.Panel6.Controls.Add(Me.Label47)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.ForeColor = System.Drawing.Color.Black
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(226, 23)
        Me.Panel6.TabIndex = 3
        Me.Label46.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(3, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(153, 20)
        Me.Label46.TabIndex = 1
        Me.Label46.Text = "ChapterVIA Others"
        Me.Label46.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label47.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Label47.Location = New System.Drawing.Point(210, 1)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(13, 18)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "X"
        Me.Label47.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button11.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.Black
        Me.Button11.Location = New System.Drawing.Point(142, 118)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(79, 24)
        Me.Button11.TabIndex = 1
        Me.Button11.Text = "Save"
        Me.LblName.BackColor = System.Drawing.Color.Transparent
        Me.LblName.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblName.ForeColor = System.Drawing.Color.Maroon
        Me.LblName.Location = New System.Drawing.Point(13, 5)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(46, 20)
        Me.LblName.TabIndex = 74
        Me.LblName.Text = "Name"
        Me.txtName.Enabled = False
        Me.txtName.Location = New System.Drawing.Point(66, 2)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(373, 20)
        Me.txtName.TabIndex = 75
        Me.DateTimePickerDOB.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePickerDOB.Location = New System.Drawing.Point(614, 23)
        Me.DateTimePickerDOB.Name = "DateTimePickerDOB"
        Me.DateTimePickerDOB.Size = New System.Drawing.Size(38, 20)
        Me.DateTimePickerDOB.TabIndex = 76
        Me.DateTimePickerDOB.Visible = False
        Me.Label40.BackColor = System.Drawing.Color.Transparent
        Me.Label40.Location = New System.Drawing.Point(558, 24)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(34, 18)
        Me.Label40.TabIndex = 74
        Me.Label40.Text = "D.O.B"
        Me.Label40.Visible = False
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Location = New System.Drawing.Point(548, 13)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(43, 18)
        Me.Label48.TabIndex = 74
        Me.Label48.Text = "Gender"
        Me.Label48.Visible = False
        Me.CmbGender.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem7.Text = "Male"
        RadListDataItem7.TextWrap = True
        RadListDataItem8.Text = "Female"
        RadListDataItem8.TextWrap = True
        Me.CmbGender.Items.Add(RadListDataItem7)
        Me.CmbGender.Items.Add(RadListDataItem8)
        Me.CmbGender.Location = New System.Drawing.Point(613, 11)
        Me.CmbGender.Name = "CmbGender"
        Me.CmbGender.Size = New System.Drawing.Size(30, 20)
        Me.CmbGender.TabIndex = 77
        Me.CmbGender.Visible = False
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Location = New System.Drawing.Point(571, 42)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(28, 18)
        Me.Label49.TabIndex = 74
        Me.Label49.Text = "PAN"
        Me.Label49.Visible = False
        Me.TxtPAN.Enabled = False
        Me.TxtPAN.Location = New System.Drawing.Point(613, 40)
        Me.TxtPAN.Name = "TxtPAN"
        Me.TxtPAN.Size = New System.Drawing.Size(25, 20)
        Me.TxtPAN.TabIndex = 75
        Me.TxtPAN.Visible = False
        Me.TxtRebate.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TxtRebate.Location = New System.Drawing.Point(671, 513)
        Me.TxtRebate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtRebate.MaxLength = 15
        Me.TxtRebate.Name = "TxtRebate"
        Me.TxtRebate.Size = New System.Drawing.Size(141, 20)
        Me.TxtRebate.TabIndex = 85
        Me.TxtRebate.TabStop = False
        Me.TxtRebate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 517)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(199, 18)
        Me.Label11.TabIndex = 86
        Me.Label11.Text = "382  Rebate under section 87A"
        Me.txtAftRebate.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.txtAftRebate.Location = New System.Drawing.Point(671, 537)
        Me.txtAftRebate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAftRebate.MaxLength = 15
        Me.txtAftRebate.Name = "txtAftRebate"
        Me.txtAftRebate.ReadOnly = True
        Me.txtAftRebate.Size = New System.Drawing.Size(141, 20)
        Me.txtAftRebate.TabIndex = 87
        Me.txtAftRebate.TabStop = False
        Me.txtAftRebate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(5, 541)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(142, 18)
        Me.Label21.TabIndex = 88
        Me.Label21.Text = "        Tax after rebate"
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(724, 279)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(84, 24)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "Close"
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(634, 279)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(84, 24)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = "Update"
        Me.TxtFld17.Location = New System.Drawing.Point(667, 242)
        Me.TxtFld17.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld17.MaxLength = 15
        Me.TxtFld17.Name = "TxtFld17"
        Me.TxtFld17.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld17.TabIndex = 16
        Me.TxtFld17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtFld16.BackColor = System.Drawing.SystemColors.Info
        Me.TxtFld16.Location = New System.Drawing.Point(668, 117)
        Me.TxtFld16.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld16.MaxLength = 15
        Me.TxtFld16.Name = "TxtFld16"
        Me.TxtFld16.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld16.TabIndex = 15
        Me.TxtFld16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(5, 243)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(416, 18)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "390  Shortfall in Tax deduction /Excess tax deduction (386 - 389)"
        Me.TxtFld15.Location = New System.Drawing.Point(668, 76)
        Me.TxtFld15.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld15.MaxLength = 15
        Me.TxtFld15.Name = "TxtFld15"
        Me.TxtFld15.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld15.TabIndex = 14
        Me.TxtFld15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label13.AutoSize = False
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(5, 101)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(483, 53)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "387  Total Amount of Tax deducted at source by current employer for the whole yea" & "r [aggregate of amount in columns 325 of Annexure I for all the four quarters i" & "n respect of each employee]"
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(5, 80)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(359, 18)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "386  Net Tax Payable (381 + 383 + 384 -  (382 + 385))"
        Me.TxtFld13III.Location = New System.Drawing.Point(668, 52)
        Me.TxtFld13III.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld13III.MaxLength = 15
        Me.TxtFld13III.Name = "TxtFld13III"
        Me.TxtFld13III.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld13III.TabIndex = 13
        Me.TxtFld13III.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFld16Edit.Location = New System.Drawing.Point(494, 117)
        Me.txtFld16Edit.MaxLength = 15
        Me.txtFld16Edit.Name = "txtFld16Edit"
        Me.txtFld16Edit.Size = New System.Drawing.Size(154, 20)
        Me.txtFld16Edit.TabIndex = 78
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(5, 56)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(559, 18)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "385  Income Tax Relief under section 89 when salary etc is paid in arrears or in " & "advance"
        Me.TxtSHEC.Location = New System.Drawing.Point(334, 30)
        Me.TxtSHEC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtSHEC.MaxLength = 15
        Me.TxtSHEC.Name = "TxtSHEC"
        Me.TxtSHEC.Size = New System.Drawing.Size(141, 20)
        Me.TxtSHEC.TabIndex = 12
        Me.TxtSHEC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(239, 30)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(73, 18)
        Me.Label50.TabIndex = 28
        Me.Label50.Text = "349  SHEC"
        Me.TxtEcess.Location = New System.Drawing.Point(668, 29)
        Me.TxtEcess.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtEcess.MaxLength = 15
        Me.TxtEcess.Name = "TxtEcess"
        Me.TxtEcess.Size = New System.Drawing.Size(141, 20)
        Me.TxtEcess.TabIndex = 11
        Me.TxtEcess.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(5, 32)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(205, 18)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "384  Health and Education Cess"
        Me.TxtSurcharge.Location = New System.Drawing.Point(668, 5)
        Me.TxtSurcharge.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtSurcharge.MaxLength = 15
        Me.TxtSurcharge.Name = "TxtSurcharge"
        Me.TxtSurcharge.Size = New System.Drawing.Size(141, 20)
        Me.TxtSurcharge.TabIndex = 10
        Me.TxtSurcharge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(5, 7)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(102, 18)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "383  Surcharge"
        Me.Panel1.Controls.Add(Me.RadLabel14)
        Me.Panel1.Controls.Add(Me.TxtFld388A)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.txtWholeTax)
        Me.Panel1.Controls.Add(Me.txtTaxDed)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.TxtSurcharge)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.TxtEcess)
        Me.Panel1.Controls.Add(Me.Label50)
        Me.Panel1.Controls.Add(Me.TxtSHEC)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtFld16Edit)
        Me.Panel1.Controls.Add(Me.TxtFld13III)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.TxtFld15)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.TxtFld16)
        Me.Panel1.Controls.Add(Me.TxtFld17)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Location = New System.Drawing.Point(3, 559)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(816, 332)
        Me.Panel1.TabIndex = 89
        Me.RadLabel14.AutoSize = False
        Me.RadLabel14.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel14.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel14.Location = New System.Drawing.Point(3, 177)
        Me.RadLabel14.Name = "RadLabel14"
        Me.RadLabel14.Size = New System.Drawing.Size(630, 35)
        Me.RadLabel14.TabIndex = 85
        Me.RadLabel14.Text = "388A  Amount reported as per section 192(2B), of other tax deducted at source or " & "tax collected at source, other than (388)"
        Me.RadLabel14.ThemeName = "ValrelixETDS"
        Me.TxtFld388A.Location = New System.Drawing.Point(668, 185)
        Me.TxtFld388A.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld388A.MaxLength = 15
        Me.TxtFld388A.Name = "TxtFld388A"
        Me.TxtFld388A.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld388A.TabIndex = 86
        Me.TxtFld388A.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtFld388A.ThemeName = "ValrelixETDS"
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(5, 218)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(480, 18)
        Me.Label26.TabIndex = 82
        Me.Label26.Text = "389  Total amount of Tax deducted/collected at source (387 + 388 + 388A)"
        Me.txtWholeTax.BackColor = System.Drawing.Color.SeaShell
        Me.txtWholeTax.Location = New System.Drawing.Point(668, 217)
        Me.txtWholeTax.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtWholeTax.MaxLength = 15
        Me.txtWholeTax.Name = "txtWholeTax"
        Me.txtWholeTax.Size = New System.Drawing.Size(141, 20)
        Me.txtWholeTax.TabIndex = 81
        Me.txtWholeTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxDed.Location = New System.Drawing.Point(668, 152)
        Me.txtTaxDed.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxDed.MaxLength = 15
        Me.txtTaxDed.Name = "txtTaxDed"
        Me.txtTaxDed.Size = New System.Drawing.Size(141, 20)
        Me.txtTaxDed.TabIndex = 80
        Me.txtTaxDed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(5, 155)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(261, 18)
        Me.Label23.TabIndex = 79
        Me.Label23.Text = "388  Tax deducted by previous employer"
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(43, 163)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(484, 18)
        Me.Label22.TabIndex = 90
        Me.Label22.Text = "Reported Taxable Amount on which tax is deducted by previous employer(s)"
        Me.txtTaxSal.Location = New System.Drawing.Point(671, 160)
        Me.txtTaxSal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxSal.MaxLength = 15
        Me.txtTaxSal.Name = "txtTaxSal"
        Me.txtTaxSal.Size = New System.Drawing.Size(141, 20)
        Me.txtTaxSal.TabIndex = 91
        Me.txtTaxSal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(6, 31)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(502, 18)
        Me.Label24.TabIndex = 92
        Me.Label24.Text = "Whether tax deducted of higher rate due to Non Furnishing of PAN by deductee"
        Me.CmbYesNo.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem9.Text = "Yes"
        RadListDataItem9.TextWrap = True
        RadListDataItem10.Text = "No"
        RadListDataItem10.TextWrap = True
        Me.CmbYesNo.Items.Add(RadListDataItem9)
        Me.CmbYesNo.Items.Add(RadListDataItem10)
        Me.CmbYesNo.Location = New System.Drawing.Point(672, 33)
        Me.CmbYesNo.Name = "CmbYesNo"
        Me.CmbYesNo.Size = New System.Drawing.Size(142, 20)
        Me.CmbYesNo.TabIndex = 93
        Me.txt337Total.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.txt337Total.Location = New System.Drawing.Point(671, 99)
        Me.txt337Total.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txt337Total.MaxLength = 15
        Me.txt337Total.Name = "txt337Total"
        Me.txt337Total.ReadOnly = True
        Me.txt337Total.Size = New System.Drawing.Size(141, 20)
        Me.txt337Total.TabIndex = 94
        Me.txt337Total.TabStop = False
        Me.txt337Total.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(6, 232)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(30, 18)
        Me.Label27.TabIndex = 95
        Me.Label27.Text = "349"
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(6, 185)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(30, 18)
        Me.Label32.TabIndex = 101
        Me.Label32.Text = "337"
        Me.Label32.Visible = False
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(43, 185)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(231, 18)
        Me.Label33.TabIndex = 100
        Me.Label33.Text = "Total Amount of Salary (338 + 339)"
        Me.txtTotalSal.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.txtTotalSal.Location = New System.Drawing.Point(670, 183)
        Me.txtTotalSal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTotalSal.MaxLength = 15
        Me.txtTotalSal.Name = "txtTotalSal"
        Me.txtTotalSal.ReadOnly = True
        Me.txtTotalSal.Size = New System.Drawing.Size(141, 20)
        Me.txtTotalSal.TabIndex = 102
        Me.txtTotalSal.TabStop = False
        Me.txtTotalSal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RadScrollablePanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadScrollablePanel1.Location = New System.Drawing.Point(2, 2)
        Me.RadScrollablePanel1.Name = "RadScrollablePanel1"
        Me.RadScrollablePanel1.PanelContainer.Controls.Add(Me.PictureBox1)
        Me.RadScrollablePanel1.PanelContainer.Controls.Add(Me.Panel8)
        Me.RadScrollablePanel1.PanelContainer.Controls.Add(Me.Panel3)
        Me.RadScrollablePanel1.PanelContainer.Controls.Add(Me.PnlChapVIA80C)
        Me.RadScrollablePanel1.PanelContainer.Size = New System.Drawing.Size(862, 584)
        Me.RadScrollablePanel1.Size = New System.Drawing.Size(881, 586)
        Me.RadScrollablePanel1.TabIndex = 126
        Me.RadScrollablePanel1.Text = "RadScrollablePanel1"
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.Actions_help_about_icon
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(832, 57)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(22, 21)
        Me.PictureBox1.TabIndex = 144
        Me.PictureBox1.TabStop = False
        Me.Panel8.Controls.Add(Me.btnOpenGratuity)
        Me.Panel8.Controls.Add(Me.pnlGratuity)
        Me.Panel8.Controls.Add(Me.PnlAllowances)
        Me.Panel8.Controls.Add(Me.Label10)
        Me.Panel8.Controls.Add(Me.Label9)
        Me.Panel8.Controls.Add(Me.Label8)
        Me.Panel8.Controls.Add(Me.RadLabel10)
        Me.Panel8.Controls.Add(Me.GroupBox1)
        Me.Panel8.Controls.Add(Me.Label49)
        Me.Panel8.Controls.Add(Me.Label48)
        Me.Panel8.Controls.Add(Me.TxtFld7)
        Me.Panel8.Controls.Add(Me.TxtFld1c)
        Me.Panel8.Controls.Add(Me.txtHPIncome)
        Me.Panel8.Controls.Add(Me.BtnOpenAllowances)
        Me.Panel8.Controls.Add(Me.Panel1)
        Me.Panel8.Controls.Add(Me.TxtPAN)
        Me.Panel8.Controls.Add(Me.txtOtherSource1922B)
        Me.Panel8.Controls.Add(Me.BtnOpenSectionOthers)
        Me.Panel8.Controls.Add(Me.RadLabel11)
        Me.Panel8.Controls.Add(Me.BtnOpenSection80C)
        Me.Panel8.Controls.Add(Me.RadLabel9)
        Me.Panel8.Controls.Add(Me.CmbGender)
        Me.Panel8.Controls.Add(Me.TxtFld12)
        Me.Panel8.Controls.Add(Me.ChkStandarddeduction)
        Me.Panel8.Controls.Add(Me.Label18)
        Me.Panel8.Controls.Add(Me.TxtFld337A)
        Me.Panel8.Controls.Add(Me.Label11)
        Me.Panel8.Controls.Add(Me.RadLabel7)
        Me.Panel8.Controls.Add(Me.TxtFld11)
        Me.Panel8.Controls.Add(Me.btnHousingLoan)
        Me.Panel8.Controls.Add(Me.TxtRebate)
        Me.Panel8.Controls.Add(Me.chkHousingLoanCheck)
        Me.Panel8.Controls.Add(Me.Label19)
        Me.Panel8.Controls.Add(Me.btnSuperAnnuation)
        Me.Panel8.Controls.Add(Me.Label21)
        Me.Panel8.Controls.Add(Me.btnHRADetails)
        Me.Panel8.Controls.Add(Me.TxtFld10)
        Me.Panel8.Controls.Add(Me.PanelSuperAnnuation)
        Me.Panel8.Controls.Add(Me.txtAftRebate)
        Me.Panel8.Controls.Add(Me.PanelHousingLoan)
        Me.Panel8.Controls.Add(Me.Label20)
        Me.Panel8.Controls.Add(Me.PanelHRA)
        Me.Panel8.Controls.Add(Me.TxtFld9II)
        Me.Panel8.Controls.Add(Me.Label22)
        Me.Panel8.Controls.Add(Me.TxtFld1a)
        Me.Panel8.Controls.Add(Me.TxtFld1b)
        Me.Panel8.Controls.Add(Me.txtTaxSal)
        Me.Panel8.Controls.Add(Me.TxtFld2)
        Me.Panel8.Controls.Add(Me.TxtFld9I)
        Me.Panel8.Controls.Add(Me.PnlChapterVIAOthers)
        Me.Panel8.Controls.Add(Me.Label4)
        Me.Panel8.Controls.Add(Me.TxtFld8)
        Me.Panel8.Controls.Add(Me.txtTotalSal)
        Me.Panel8.Controls.Add(Me.txt337Total)
        Me.Panel8.Controls.Add(Me.TxtFld4b)
        Me.Panel8.Controls.Add(Me.Label32)
        Me.Panel8.Controls.Add(Me.Label27)
        Me.Panel8.Controls.Add(Me.Label33)
        Me.Panel8.Controls.Add(Me.Label7)
        Me.Panel8.Controls.Add(Me.TxtFld4c)
        Me.Panel8.Controls.Add(Me.TxtFld6)
        Me.Panel8.Controls.Add(Me.Label6)
        Me.Panel8.Location = New System.Drawing.Point(0, 83)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(826, 899)
        Me.Panel8.TabIndex = 143
        Me.pnlGratuity.BackColor = System.Drawing.Color.White
        Me.pnlGratuity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGratuity.Controls.Add(Me.DGVGratuity)
        Me.pnlGratuity.Controls.Add(Me.Panel11)
        Me.pnlGratuity.Controls.Add(Me.btnSaveGrauity)
        Me.pnlGratuity.Location = New System.Drawing.Point(182, 409)
        Me.pnlGratuity.Name = "pnlGratuity"
        Me.pnlGratuity.Size = New System.Drawing.Size(233, 81)
        Me.pnlGratuity.TabIndex = 142
        Me.pnlGratuity.Visible = False
        Me.DGVGratuity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVGratuity.HideSelection = True
        Me.DGVGratuity.Location = New System.Drawing.Point(6, 24)
        Me.DGVGratuity.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.DGVGratuity.MasterTemplate.AllowCellContextMenu = False
        Me.DGVGratuity.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DGVGratuity.MasterTemplate.AllowColumnReorder = False
        Me.DGVGratuity.MasterTemplate.AllowDragToGroup = False
        Me.DGVGratuity.MasterTemplate.AutoGenerateColumns = False
        GridViewTextBoxColumn15.HeaderText = "RecordFlag"
        GridViewTextBoxColumn15.IsVisible = False
        GridViewTextBoxColumn15.Name = "RecordFlag"
        GridViewTextBoxColumn16.HeaderText = "OrgId"
        GridViewTextBoxColumn16.IsVisible = False
        GridViewTextBoxColumn16.Name = "OrgId"
        GridViewTextBoxColumn17.HeaderText = "SalaryId"
        GridViewTextBoxColumn17.IsVisible = False
        GridViewTextBoxColumn17.Name = "SalaryId"
        GridViewTextBoxColumn18.HeaderText = "RowId"
        GridViewTextBoxColumn18.IsVisible = False
        GridViewTextBoxColumn18.Name = "RowId"
        GridViewTextBoxColumn19.HeaderText = "FinYear"
        GridViewTextBoxColumn19.IsVisible = False
        GridViewTextBoxColumn19.Name = "FinYear"
        GridViewComboBoxColumn5.HeaderText = "Exempt Income detail"
        GridViewComboBoxColumn5.Name = "ExemptSection"
        GridViewComboBoxColumn5.Width = 350
        GridViewTextBoxColumn20.HeaderText = "Section"
        GridViewTextBoxColumn20.Name = "Section"
        GridViewTextBoxColumn20.Width = 150
        GridViewTextBoxColumn21.HeaderText = "Description"
        GridViewTextBoxColumn21.Name = "AllDesc"
        GridViewTextBoxColumn21.Width = 300
        GridViewDecimalColumn8.HeaderText = "Amount"
        GridViewDecimalColumn8.Name = "AllAmt"
        GridViewDecimalColumn8.Width = 150
        Me.DGVGratuity.MasterTemplate.Columns.Add(GridViewTextBoxColumn15)
        Me.DGVGratuity.MasterTemplate.Columns.Add(GridViewTextBoxColumn16)
        Me.DGVGratuity.MasterTemplate.Columns.Add(GridViewTextBoxColumn17)
        Me.DGVGratuity.MasterTemplate.Columns.Add(GridViewTextBoxColumn18)
        Me.DGVGratuity.MasterTemplate.Columns.Add(GridViewTextBoxColumn19)
        Me.DGVGratuity.MasterTemplate.Columns.Add(GridViewComboBoxColumn5)
        Me.DGVGratuity.MasterTemplate.Columns.Add(GridViewTextBoxColumn20)
        Me.DGVGratuity.MasterTemplate.Columns.Add(GridViewTextBoxColumn21)
        Me.DGVGratuity.MasterTemplate.Columns.Add(GridViewDecimalColumn8)
        Me.DGVGratuity.MasterTemplate.EnableAlternatingRowColor = True
        Me.DGVGratuity.MasterTemplate.EnableGrouping = False
        Me.DGVGratuity.MasterTemplate.EnableSorting = False
        Me.DGVGratuity.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.DGVGratuity.MasterTemplate.ShowFilteringRow = False
        Me.DGVGratuity.Name = "DGVGratuity"
        Me.DGVGratuity.ShowGroupPanel = False
        Me.DGVGratuity.Size = New System.Drawing.Size(221, 23)
        Me.DGVGratuity.TabIndex = 6
        Me.DGVGratuity.Text = "RadGridView1"
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Panel11.Controls.Add(Me.RadLabel12)
        Me.Panel11.Controls.Add(Me.RadLabel15)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.ForeColor = System.Drawing.Color.Black
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(231, 23)
        Me.Panel11.TabIndex = 3
        Me.RadLabel12.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel12.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel12.ForeColor = System.Drawing.Color.White
        Me.RadLabel12.Location = New System.Drawing.Point(3, 2)
        Me.RadLabel12.Name = "RadLabel12"
        Me.RadLabel12.Size = New System.Drawing.Size(152, 20)
        Me.RadLabel12.TabIndex = 1
        Me.RadLabel12.Text = "Retirement Benfits"
        Me.RadLabel12.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadLabel15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.RadLabel15.Location = New System.Drawing.Point(214, 1)
        Me.RadLabel15.Name = "RadLabel15"
        Me.RadLabel15.Size = New System.Drawing.Size(13, 18)
        Me.RadLabel15.TabIndex = 0
        Me.RadLabel15.Text = "X"
        Me.RadLabel15.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSaveGrauity.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveGrauity.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnSaveGrauity.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSaveGrauity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveGrauity.ForeColor = System.Drawing.Color.Black
        Me.btnSaveGrauity.Location = New System.Drawing.Point(147, 50)
        Me.btnSaveGrauity.Name = "btnSaveGrauity"
        Me.btnSaveGrauity.Size = New System.Drawing.Size(79, 24)
        Me.btnSaveGrauity.TabIndex = 1
        Me.btnSaveGrauity.Text = "Save"
        Me.RadLabel10.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel10.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel10.Location = New System.Drawing.Point(43, 337)
        Me.RadLabel10.Name = "RadLabel10"
        Me.RadLabel10.Size = New System.Drawing.Size(511, 20)
        Me.RadLabel10.TabIndex = 137
        Me.RadLabel10.Text = "Income under the head other sources offered for TDS [section 192 (2B)]"
        Me.RadLabel10.ThemeName = "ValrelixETDS"
        Me.GroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.chkSuperAnnuationCheck)
        Me.GroupBox1.Controls.Add(Me.RadLabel8)
        Me.GroupBox1.Controls.Add(Me.chkHRACheck)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.HeaderText = ""
        Me.GroupBox1.Location = New System.Drawing.Point(3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(539, 158)
        Me.GroupBox1.TabIndex = 80
        Me.GroupBox1.TabStop = False
        Me.chkSuperAnnuationCheck.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSuperAnnuationCheck.Location = New System.Drawing.Point(40, 112)
        Me.chkSuperAnnuationCheck.Name = "chkSuperAnnuationCheck"
        Me.chkSuperAnnuationCheck.RootElement.StretchHorizontally = True
        Me.chkSuperAnnuationCheck.RootElement.StretchVertically = True
        Me.chkSuperAnnuationCheck.Size = New System.Drawing.Size(373, 18)
        Me.chkSuperAnnuationCheck.TabIndex = 125
        Me.chkSuperAnnuationCheck.Text = "Any contribution paid to superannuation fund?"
        Me.chkSuperAnnuationCheck.ThemeName = "ValrelixETDS"
        Me.RadLabel8.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel8.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel8.ForeColor = System.Drawing.Color.Black
        Me.RadLabel8.Location = New System.Drawing.Point(5, 136)
        Me.RadLabel8.Name = "RadLabel8"
        Me.RadLabel8.Size = New System.Drawing.Size(30, 18)
        Me.RadLabel8.TabIndex = 126
        Me.RadLabel8.Text = "345"
        Me.chkHRACheck.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHRACheck.Location = New System.Drawing.Point(40, 136)
        Me.chkHRACheck.Name = "chkHRACheck"
        Me.chkHRACheck.RootElement.StretchHorizontally = True
        Me.chkHRACheck.RootElement.StretchVertically = True
        Me.chkHRACheck.Size = New System.Drawing.Size(465, 18)
        Me.chkHRACheck.TabIndex = 124
        Me.chkHRACheck.Text = "Is HRA claimed during the year and rent paid exceeds Rs 1Lac"
        Me.chkHRACheck.ThemeName = "ValrelixETDS"
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(5, 95)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(231, 18)
        Me.Label25.TabIndex = 72
        Me.Label25.Text = "338  Total (335 + 336 + 337 - 347)"
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(187, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "335  Total Amount of  Salary"
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(218, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "336  Value of Perquisite u/s 17(2)"
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(3, 51)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(305, 18)
        Me.Label43.TabIndex = 71
        Me.Label43.Text = "337  Profits in lieu of salary under section 17(3)"
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(281, 18)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "347  Allowance to the Extent exempt u/s 10"
        Me.txtHPIncome.Location = New System.Drawing.Point(671, 296)
        Me.txtHPIncome.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHPIncome.MaxLength = 15
        Me.txtHPIncome.Name = "txtHPIncome"
        Me.txtHPIncome.Size = New System.Drawing.Size(141, 20)
        Me.txtHPIncome.TabIndex = 6
        Me.txtHPIncome.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOtherSource1922B.Location = New System.Drawing.Point(672, 337)
        Me.txtOtherSource1922B.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtOtherSource1922B.MaxLength = 15
        Me.txtOtherSource1922B.Name = "txtOtherSource1922B"
        Me.txtOtherSource1922B.Size = New System.Drawing.Size(141, 20)
        Me.txtOtherSource1922B.TabIndex = 140
        Me.txtOtherSource1922B.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RadLabel11.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel11.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel11.ForeColor = System.Drawing.Color.Black
        Me.RadLabel11.Location = New System.Drawing.Point(5, 315)
        Me.RadLabel11.Name = "RadLabel11"
        Me.RadLabel11.Size = New System.Drawing.Size(33, 20)
        Me.RadLabel11.TabIndex = 139
        Me.RadLabel11.Text = "353"
        Me.RadLabel11.ThemeName = "ValrelixETDS"
        Me.RadLabel9.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel9.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel9.ForeColor = System.Drawing.Color.Black
        Me.RadLabel9.Location = New System.Drawing.Point(5, 337)
        Me.RadLabel9.Name = "RadLabel9"
        Me.RadLabel9.Size = New System.Drawing.Size(33, 20)
        Me.RadLabel9.TabIndex = 138
        Me.RadLabel9.Text = "354"
        Me.RadLabel9.ThemeName = "ValrelixETDS"
        Me.ChkStandarddeduction.AutoSize = True
        Me.ChkStandarddeduction.Location = New System.Drawing.Point(615, 208)
        Me.ChkStandarddeduction.Name = "ChkStandarddeduction"
        Me.ChkStandarddeduction.Size = New System.Drawing.Size(51, 17)
        Me.ChkStandarddeduction.TabIndex = 136
        Me.ChkStandarddeduction.Text = "Auto"
        Me.ChkStandarddeduction.UseVisualStyleBackColor = True
        Me.ChkStandarddeduction.Visible = False
        Me.TxtFld337A.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.TxtFld337A.Location = New System.Drawing.Point(670, 205)
        Me.TxtFld337A.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TxtFld337A.MaxLength = 15
        Me.TxtFld337A.Name = "TxtFld337A"
        Me.TxtFld337A.ReadOnly = True
        Me.TxtFld337A.Size = New System.Drawing.Size(141, 20)
        Me.TxtFld337A.TabIndex = 135
        Me.TxtFld337A.TabStop = False
        Me.TxtFld337A.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RadLabel7.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel7.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel7.Location = New System.Drawing.Point(6, 205)
        Me.RadLabel7.Name = "RadLabel7"
        Me.RadLabel7.Size = New System.Drawing.Size(233, 18)
        Me.RadLabel7.TabIndex = 134
        Me.RadLabel7.Text = "348   Standard Deduction u/s 16(ia)"
        Me.btnHousingLoan.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnHousingLoan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHousingLoan.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHousingLoan.ForeColor = System.Drawing.Color.Black
        Me.btnHousingLoan.Location = New System.Drawing.Point(577, 315)
        Me.btnHousingLoan.MinimumSize = New System.Drawing.Size(70, 20)
        Me.btnHousingLoan.Name = "btnHousingLoan"
        Me.btnHousingLoan.RootElement.MinSize = New System.Drawing.Size(70, 20)
        Me.btnHousingLoan.Size = New System.Drawing.Size(88, 22)
        Me.btnHousingLoan.TabIndex = 133
        Me.btnHousingLoan.Text = "Add &Details"
        Me.btnHousingLoan.ThemeName = "ValrelixETDS"
        Me.chkHousingLoanCheck.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHousingLoanCheck.Location = New System.Drawing.Point(46, 317)
        Me.chkHousingLoanCheck.Name = "chkHousingLoanCheck"
        Me.chkHousingLoanCheck.Size = New System.Drawing.Size(329, 18)
        Me.chkHousingLoanCheck.TabIndex = 132
        Me.chkHousingLoanCheck.Text = "Any housing loan interest repaid during the year?"
        Me.chkHousingLoanCheck.ThemeName = "ValrelixETDS"
        Me.btnSuperAnnuation.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnSuperAnnuation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSuperAnnuation.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSuperAnnuation.ForeColor = System.Drawing.Color.Black
        Me.btnSuperAnnuation.Location = New System.Drawing.Point(577, 115)
        Me.btnSuperAnnuation.MinimumSize = New System.Drawing.Size(70, 20)
        Me.btnSuperAnnuation.Name = "btnSuperAnnuation"
        Me.btnSuperAnnuation.RootElement.MinSize = New System.Drawing.Size(70, 20)
        Me.btnSuperAnnuation.Size = New System.Drawing.Size(88, 20)
        Me.btnSuperAnnuation.TabIndex = 131
        Me.btnSuperAnnuation.Text = "Add &Details"
        Me.btnSuperAnnuation.ThemeName = "ValrelixETDS"
        Me.btnHRADetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnHRADetails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHRADetails.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHRADetails.ForeColor = System.Drawing.Color.Black
        Me.btnHRADetails.Location = New System.Drawing.Point(577, 137)
        Me.btnHRADetails.MinimumSize = New System.Drawing.Size(70, 20)
        Me.btnHRADetails.Name = "btnHRADetails"
        Me.btnHRADetails.RootElement.MinSize = New System.Drawing.Size(70, 20)
        Me.btnHRADetails.Size = New System.Drawing.Size(88, 21)
        Me.btnHRADetails.TabIndex = 130
        Me.btnHRADetails.Text = "Add &Details"
        Me.btnHRADetails.ThemeName = "ValrelixETDS"
        Me.PanelSuperAnnuation.BackColor = System.Drawing.Color.White
        Me.PanelSuperAnnuation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSuperAnnuation.Controls.Add(Me.DgvSuperannuation)
        Me.PanelSuperAnnuation.Controls.Add(Me.Panel5)
        Me.PanelSuperAnnuation.Controls.Add(Me.btnSuperannuationSave)
        Me.PanelSuperAnnuation.Location = New System.Drawing.Point(297, 204)
        Me.PanelSuperAnnuation.Name = "PanelSuperAnnuation"
        Me.PanelSuperAnnuation.Size = New System.Drawing.Size(223, 149)
        Me.PanelSuperAnnuation.TabIndex = 129
        Me.PanelSuperAnnuation.Visible = False
        Me.DgvSuperannuation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvSuperannuation.HideSelection = True
        Me.DgvSuperannuation.Location = New System.Drawing.Point(6, 24)
        Me.DgvSuperannuation.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.DgvSuperannuation.MasterTemplate.AllowCellContextMenu = False
        Me.DgvSuperannuation.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DgvSuperannuation.MasterTemplate.AllowColumnReorder = False
        Me.DgvSuperannuation.MasterTemplate.AllowDragToGroup = False
        Me.DgvSuperannuation.MasterTemplate.AutoGenerateColumns = False
        Me.DgvSuperannuation.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewTextBoxColumn("Orgid", "OrgId") With {.IsVisible = False}, New Telerik.WinControls.UI.GridViewTextBoxColumn("Salaryid", "Salaryid") With {.IsVisible = False}, New Telerik.WinControls.UI.GridViewTextBoxColumn("Rowid", "Rowid") With {.IsVisible = False}, New Telerik.WinControls.UI.GridViewTextBoxColumn("FinYear", "Finyear") With {.IsVisible = False}, New Telerik.WinControls.UI.GridViewTextBoxColumn("WhetherContributionsPaid", "WhetherContributionsPaid") With {.IsVisible = False},
            New Telerik.WinControls.UI.GridViewTextBoxColumn("NameSuperannuationFund", "NameSuperannuationFund") With {.HeaderText = "Name of superannuation fund", .Width = 250},
            New Telerik.WinControls.UI.GridViewDateTimeColumn("Datefrom") With {.HeaderText = "Date from which the employee has contributed to the superannuation fund", .Width = 200, .FormatString = "{0:dd/MM/yyyy}"},
            New Telerik.WinControls.UI.GridViewDateTimeColumn("DateTo") With {.HeaderText = "Date to which the employee has contributed to the superannuation fund", .Width = 200, .FormatString = "{0:dd/MM/yyyy}"},
            New Telerik.WinControls.UI.GridViewDecimalColumn("AmtPrincipalSuper", "AmtPrincipalSuper") With {.HeaderText = "Amount of contribution repaid on account of principal and interest from superannuation fund", .Width = 250},
            New Telerik.WinControls.UI.GridViewDecimalColumn("AvgRateTaxProceedingThreeYrs", "AvgRateTaxProceedingThreeYrs") With {.HeaderText = "Average rate of deduction of tax", .Width = 100},
            New Telerik.WinControls.UI.GridViewDecimalColumn("AmtDeductionSuper", "AmtDeductionSuper") With {.HeaderText = "Amount of tax deducted on repayment of superannuation fund", .Width = 200},
            New Telerik.WinControls.UI.GridViewDecimalColumn("GrossTotIncome", "GrossTotIncome") With {.HeaderText = "Gross total income including contribution repaid on account of principal and interest from superannuation fund", .Width = 300})
        Me.DgvSuperannuation.MasterTemplate.EnableAlternatingRowColor = True
        Me.DgvSuperannuation.MasterTemplate.EnableGrouping = False
        Me.DgvSuperannuation.MasterTemplate.EnableSorting = False
        Me.DgvSuperannuation.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.DgvSuperannuation.MasterTemplate.ShowFilteringRow = False
        Me.DgvSuperannuation.Name = "DgvSuperannuation"
        Me.DgvSuperannuation.ShowGroupPanel = False
        Me.DgvSuperannuation.Size = New System.Drawing.Size(211, 90)
        Me.DgvSuperannuation.TabIndex = 6
        Me.DgvSuperannuation.Text = "RadGridView1"
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Panel5.Controls.Add(Me.RadLabel1)
        Me.Panel5.Controls.Add(Me.RadLabel2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.ForeColor = System.Drawing.Color.Black
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(221, 23)
        Me.Panel5.TabIndex = 3
        Me.RadLabel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel1.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel1.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel1.ForeColor = System.Drawing.Color.White
        Me.RadLabel1.Location = New System.Drawing.Point(3, 1)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(173, 20)
        Me.RadLabel1.TabIndex = 1
        Me.RadLabel1.Text = "Superannuation Fund"
        Me.RadLabel1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.RadLabel2.Location = New System.Drawing.Point(205, 1)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(13, 18)
        Me.RadLabel2.TabIndex = 0
        Me.RadLabel2.Text = "X"
        Me.RadLabel2.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnSuperannuationSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSuperannuationSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnSuperannuationSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSuperannuationSave.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSuperannuationSave.ForeColor = System.Drawing.Color.Black
        Me.btnSuperannuationSave.Location = New System.Drawing.Point(137, 118)
        Me.btnSuperannuationSave.Name = "btnSuperannuationSave"
        Me.btnSuperannuationSave.Size = New System.Drawing.Size(79, 24)
        Me.btnSuperannuationSave.TabIndex = 1
        Me.btnSuperannuationSave.Text = "Save"
        Me.btnSuperannuationSave.ThemeName = "ValrelixETDS"
        Me.PanelHousingLoan.BackColor = System.Drawing.Color.White
        Me.PanelHousingLoan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelHousingLoan.Controls.Add(Me.DgvLender)
        Me.PanelHousingLoan.Controls.Add(Me.Panel9)
        Me.PanelHousingLoan.Controls.Add(Me.btnLenderSave)
        Me.PanelHousingLoan.Location = New System.Drawing.Point(442, 429)
        Me.PanelHousingLoan.Name = "PanelHousingLoan"
        Me.PanelHousingLoan.Size = New System.Drawing.Size(223, 90)
        Me.PanelHousingLoan.TabIndex = 128
        Me.PanelHousingLoan.Visible = False
        Me.DgvLender.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvLender.HideSelection = True
        Me.DgvLender.Location = New System.Drawing.Point(6, 24)
        Me.DgvLender.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.DgvLender.MasterTemplate.AllowCellContextMenu = False
        Me.DgvLender.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DgvLender.MasterTemplate.AllowColumnReorder = False
        Me.DgvLender.MasterTemplate.AllowDragToGroup = False
        Me.DgvLender.MasterTemplate.EnableAlternatingRowColor = True
        Me.DgvLender.MasterTemplate.EnableGrouping = False
        Me.DgvLender.MasterTemplate.EnableSorting = False
        Me.DgvLender.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.DgvLender.MasterTemplate.ShowFilteringRow = False
        Me.DgvLender.Name = "DgvLender"
        Me.DgvLender.ShowGroupPanel = False
        Me.DgvLender.Size = New System.Drawing.Size(211, 31)
        Me.DgvLender.TabIndex = 6
        Me.DgvLender.Text = "RadGridView3"
        Me.Panel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Panel9.Controls.Add(Me.RadLabel5)
        Me.Panel9.Controls.Add(Me.RadLabel6)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.ForeColor = System.Drawing.Color.Black
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(221, 23)
        Me.Panel9.TabIndex = 3
        Me.RadLabel5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel5.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel5.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel5.ForeColor = System.Drawing.Color.White
        Me.RadLabel5.Location = New System.Drawing.Point(3, 0)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Size = New System.Drawing.Size(158, 20)
        Me.RadLabel5.TabIndex = 1
        Me.RadLabel5.Text = "Lender Information"
        Me.RadLabel5.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadLabel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.RadLabel6.Location = New System.Drawing.Point(205, 1)
        Me.RadLabel6.Name = "RadLabel6"
        Me.RadLabel6.Size = New System.Drawing.Size(13, 18)
        Me.RadLabel6.TabIndex = 0
        Me.RadLabel6.Text = "X"
        Me.RadLabel6.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnLenderSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLenderSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnLenderSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLenderSave.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLenderSave.ForeColor = System.Drawing.Color.Black
        Me.btnLenderSave.Location = New System.Drawing.Point(138, 61)
        Me.btnLenderSave.Name = "btnLenderSave"
        Me.btnLenderSave.Size = New System.Drawing.Size(79, 24)
        Me.btnLenderSave.TabIndex = 1
        Me.btnLenderSave.Text = "Save"
        Me.btnLenderSave.ThemeName = "ValrelixETDS"
        Me.PanelHRA.BackColor = System.Drawing.Color.White
        Me.PanelHRA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelHRA.Controls.Add(Me.DgvLandLord)
        Me.PanelHRA.Controls.Add(Me.Panel7)
        Me.PanelHRA.Controls.Add(Me.btnLandlordSave)
        Me.PanelHRA.Location = New System.Drawing.Point(127, 187)
        Me.PanelHRA.Name = "PanelHRA"
        Me.PanelHRA.Size = New System.Drawing.Size(223, 94)
        Me.PanelHRA.TabIndex = 127
        Me.PanelHRA.Visible = False
        Me.DgvLandLord.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvLandLord.HideSelection = True
        Me.DgvLandLord.Location = New System.Drawing.Point(5, 26)
        Me.DgvLandLord.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.DgvLandLord.MasterTemplate.AllowCellContextMenu = False
        Me.DgvLandLord.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.DgvLandLord.MasterTemplate.AllowColumnReorder = False
        Me.DgvLandLord.MasterTemplate.AllowDragToGroup = False
        Me.DgvLandLord.MasterTemplate.EnableAlternatingRowColor = True
        Me.DgvLandLord.MasterTemplate.EnableGrouping = False
        Me.DgvLandLord.MasterTemplate.EnableSorting = False
        Me.DgvLandLord.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.DgvLandLord.MasterTemplate.ShowFilteringRow = False
        Me.DgvLandLord.Name = "DgvLandLord"
        Me.DgvLandLord.ShowGroupPanel = False
        Me.DgvLandLord.Size = New System.Drawing.Size(211, 35)
        Me.DgvLandLord.TabIndex = 6
        Me.DgvLandLord.Text = "RadGridView2"
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.Panel7.Controls.Add(Me.RadLabel3)
        Me.Panel7.Controls.Add(Me.RadLabel4)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.ForeColor = System.Drawing.Color.Black
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(221, 23)
        Me.Panel7.TabIndex = 3
        Me.RadLabel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel3.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel3.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel3.ForeColor = System.Drawing.Color.White
        Me.RadLabel3.Location = New System.Drawing.Point(3, 0)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(173, 20)
        Me.RadLabel3.TabIndex = 1
        Me.RadLabel3.Text = "Landlord Information"
        Me.RadLabel3.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.RadLabel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.RadLabel4.Location = New System.Drawing.Point(205, 1)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(13, 18)
        Me.RadLabel4.TabIndex = 0
        Me.RadLabel4.Text = "X"
        Me.RadLabel4.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnLandlordSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLandlordSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnLandlordSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLandlordSave.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLandlordSave.ForeColor = System.Drawing.Color.Black
        Me.btnLandlordSave.Location = New System.Drawing.Point(137, 63)
        Me.btnLandlordSave.Name = "btnLandlordSave"
        Me.btnLandlordSave.Size = New System.Drawing.Size(79, 24)
        Me.btnLandlordSave.TabIndex = 1
        Me.btnLandlordSave.Text = "Save"
        Me.btnLandlordSave.ThemeName = "ValrelixETDS"
        Me.Panel3.Controls.Add(Me.CmbIsNewResimeYesNo)
        Me.Panel3.Controls.Add(Me.RadLabel13)
        Me.Panel3.Controls.Add(Me.LblName)
        Me.Panel3.Controls.Add(Me.Label40)
        Me.Panel3.Controls.Add(Me.txtName)
        Me.Panel3.Controls.Add(Me.DateTimePickerDOB)
        Me.Panel3.Controls.Add(Me.Label24)
        Me.Panel3.Controls.Add(Me.CmbYesNo)
        Me.Panel3.Controls.Add(Me.CmbIsNewResimeNoYes)
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(826, 84)
        Me.Panel3.TabIndex = 142
        Me.CmbIsNewResimeYesNo.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Yes"
        RadListDataItem1.TextWrap = True
        RadListDataItem2.Text = "No"
        RadListDataItem2.TextWrap = True
        Me.CmbIsNewResimeYesNo.Items.Add(RadListDataItem1)
        Me.CmbIsNewResimeYesNo.Items.Add(RadListDataItem2)
        Me.CmbIsNewResimeYesNo.Location = New System.Drawing.Point(672, 58)
        Me.CmbIsNewResimeYesNo.Name = "CmbIsNewResimeYesNo"
        Me.CmbIsNewResimeYesNo.Size = New System.Drawing.Size(142, 20)
        Me.CmbIsNewResimeYesNo.TabIndex = 126
        Me.RadLabel13.BackColor = System.Drawing.Color.Transparent
        Me.RadLabel13.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel13.Location = New System.Drawing.Point(6, 58)
        Me.RadLabel13.Name = "RadLabel13"
        Me.RadLabel13.Size = New System.Drawing.Size(406, 18)
        Me.RadLabel13.TabIndex = 125
        Me.RadLabel13.Text = "Whether employee wants to opt for new tax regime u/s 115BAC"
        Me.CmbIsNewResimeNoYes.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem3.Text = "No"
        RadListDataItem3.TextWrap = True
        RadListDataItem4.Text = "Yes"
        RadListDataItem4.TextWrap = True
        Me.CmbIsNewResimeNoYes.Items.Add(RadListDataItem3)
        Me.CmbIsNewResimeNoYes.Items.Add(RadListDataItem4)
        Me.CmbIsNewResimeNoYes.Location = New System.Drawing.Point(672, 58)
        Me.CmbIsNewResimeNoYes.Name = "CmbIsNewResimeNoYes"
        Me.CmbIsNewResimeNoYes.Size = New System.Drawing.Size(142, 20)
        Me.CmbIsNewResimeNoYes.TabIndex = 127
        Me.CmbIsNewResimeNoYes.ThemeName = "ValrelixETDS"
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(885, 30)
        Me.RadTitleBar1.TabIndex = 127
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "Employee Salary Details"
        Me.RadPanel1.Controls.Add(Me.RadScrollablePanel1)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Padding = New System.Windows.Forms.Padding(2)
        Me.RadPanel1.Size = New System.Drawing.Size(885, 590)
        Me.RadPanel1.TabIndex = 128
        Me.btnOpenGratuity.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnOpenGratuity.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOpenGratuity.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOpenGratuity.ForeColor = System.Drawing.Color.Black
        Me.btnOpenGratuity.Location = New System.Drawing.Point(577, 55)
        Me.btnOpenGratuity.MinimumSize = New System.Drawing.Size(70, 20)
        Me.btnOpenGratuity.Name = "btnOpenGratuity"
        Me.btnOpenGratuity.RootElement.MinSize = New System.Drawing.Size(70, 20)
        Me.btnOpenGratuity.Size = New System.Drawing.Size(88, 22)
        Me.btnOpenGratuity.TabIndex = 143
        Me.btnOpenGratuity.Text = "Add &Details"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(885, 620)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSalaryDetails2026"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Employee Salary Details"
        Me.PnlAllowances.ResumeLayout(False)
        CType(Me.DGVAllowances.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PnlChapVIA80C.ResumeLayout(False)
        CType(Me.DgvChapterVIA80C.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.PnlChapterVIAOthers.ResumeLayout(False)
        CType(Me.DgvChapterVIAOthers.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.RadScrollablePanel1.PanelContainer.ResumeLayout(False)
        Me.RadScrollablePanel1.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.pnlGratuity.ResumeLayout(False)
        CType(Me.DGVGratuity.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelSuperAnnuation.ResumeLayout(False)
        CType(Me.DgvSuperannuation.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.PanelHousingLoan.ResumeLayout(False)
        CType(Me.DgvLender.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.PanelHRA.ResumeLayout(False)
        CType(Me.DgvLandLord.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.RadPanel1.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadCommandBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Controls.Add(Me.RadCommandBar1)
        Me.RadCommandBar1.Rows.Add(Me.CommandBarRowElement1)
        Me.CommandBarRowElement1.Strips.Add(Me.CommandBarStripElement1)
        Me.Panel8.Controls.Add(Me.RadTextBox1)
        Me.RadTextBox1.SetBounds(10, 901, 160, 22)
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarButtonCreateEmpMaster)
        Me.CommandBarButtonCreateEmpMaster.Text = "Create Employee Master"
        Me.Panel8.Controls.Add(Me.Label5)
        Me.Label5.Text = "Total Deduction u/s 16(iii)"
        Me.Label5.SetBounds(195, 901, 160, 22)
        Me.Panel8.Controls.Add(Me.btnSalaryDetails)
        Me.btnSalaryDetails.Text = "Salary Details"
        Me.btnSalaryDetails.SetBounds(577, 11, 88, 22)
        Me.Panel8.Controls.Add(Me.btnAllowances)
        Me.btnAllowances.Text = "Allowances"
        Me.btnAllowances.SetBounds(484, 78, 88, 22)
        Me.btnAllowances.BringToFront()
        Me.Panel8.Controls.Add(Me.btnPerquisite)
        Me.btnPerquisite.Text = "Perquisite"
        Me.btnPerquisite.SetBounds(577, 33, 88, 22)
        Me.Panel8.Controls.Add(Me.cmbSpeciNonSpeci)
        Me.cmbSpeciNonSpeci.SetBounds(195, 929, 160, 22)
        Me.Panel8.Controls.Add(Me.RadLabel16)
        Me.RadLabel16.Text = "Rad Label 16"
        Me.RadLabel16.SetBounds(380, 929, 160, 22)
        Me.Panel8.Controls.Add(Me.RadLabel17)
        Me.RadLabel17.Text = "Rad Label 17"
        Me.RadLabel17.SetBounds(565, 929, 160, 22)
        Me.Panel8.Controls.Add(Me.txtAcknowForm39)
        Me.txtAcknowForm39.SetBounds(10, 957, 160, 22)
        Me.Panel8.Controls.Add(Me.txtArrearsAdvancePaid157)
        Me.txtArrearsAdvancePaid157.SetBounds(195, 957, 160, 22)
        Me.Panel8.Controls.Add(Me.RadLabel18)
        Me.RadLabel18.Text = "Rad Label 18"
        Me.RadLabel18.SetBounds(380, 957, 160, 22)
        Me.Panel8.Controls.Add(Me.RadLabel19)
        Me.RadLabel19.Text = "Rad Label 19"
        Me.RadLabel19.SetBounds(565, 957, 160, 22)
        Me.Panel8.Controls.Add(Me.RadLabel20)
        Me.RadLabel20.Text = "Rad Label 20"
        Me.RadLabel20.SetBounds(10, 985, 160, 22)
        Me.Panel3.Controls.Add(Me.Button3)
        Me.Button3.Text = "..."
        Me.Button3.SetBounds(445, 2, 30, 20)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton3)
        Me.ToolStripButton3.Text = "Save"
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton4)
        Me.ToolStripButton4.Text = "Close"
        Me.CommandBarStripElement1.Items.Add(Me.CommandBarButton1)
        Me.CommandBarButton1.Text = "Attach Files"
        Me.Panel8.Controls.Add(Me.RadLabel337A)
        Me.RadLabel337A.Text = "Rad Label 337A"
        Me.RadLabel337A.SetBounds(380, 985, 160, 22)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton2)
        Me.CommandBarStripElement1.Items.Add(Me.ToolStripButton1)
        Me.cmbSpeciNonSpeci.Items.AddRange(New String() {"Specified", "Non-Specified"})
        Me.cmbSpeciNonSpeci.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        CType(Me.TxtFld1a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld1b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld4b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld4c, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld9I, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld9II, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVAllowances, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnOpenAllowances, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnOpenSectionOthers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnOpenSection80C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld1c, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvChapterVIA80C, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnOKChapVIA80c, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvChapterVIAOthers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbGender, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtPAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtRebate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAftRebate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld13III, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFld16Edit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSHEC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtEcess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSurcharge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld388A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWholeTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxDed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxSal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbYesNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt337Total, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalSal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadScrollablePanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVGratuity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSaveGrauity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSuperAnnuationCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHRACheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHPIncome, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherSource1922B, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtFld337A, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHousingLoan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHousingLoanCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSuperAnnuation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnHRADetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvSuperannuation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSuperannuationSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvLender, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnLenderSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvLandLord, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnLandlordSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbIsNewResimeYesNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbIsNewResimeNoYes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOpenGratuity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class

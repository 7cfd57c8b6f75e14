<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImportDataBankRevised
    Inherits System.Windows.Forms.Form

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
        Dim GridViewCheckBoxColumn5 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewTextBoxColumn7 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn8 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn9 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn12 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn13 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn14 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim RadListDataItem29 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem30 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem31 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem32 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem33 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem34 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem35 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Me.PnlDataBank = New System.Windows.Forms.Panel()
        Me.LstDataBankDedType = New Telerik.WinControls.UI.RadGridView()
        Me.txtSearchDataBank = New Telerik.WinControls.UI.RadTextBox()
        Me.BtnGo = New Telerik.WinControls.UI.RadButton()
        Me.CmbSearchDataBank = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.btnClose = New Telerik.WinControls.UI.RadButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.CmbDeducteeTypeDataBank = New Telerik.WinControls.UI.RadDropDownList()
        Me.CbxDataBankAll = New Telerik.WinControls.UI.RadCheckBox()
        Me.pbr = New System.Windows.Forms.ProgressBar()
        Me.PnlDataBank.SuspendLayout()
        CType(Me.LstDataBankDedType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LstDataBankDedType.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSearchDataBank, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnGo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbSearchDataBank, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbDeducteeTypeDataBank, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CbxDataBankAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PnlDataBank
        '
        Me.PnlDataBank.BackColor = System.Drawing.Color.White
        Me.PnlDataBank.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlDataBank.Controls.Add(Me.pbr)
        Me.PnlDataBank.Controls.Add(Me.LstDataBankDedType)
        Me.PnlDataBank.Controls.Add(Me.txtSearchDataBank)
        Me.PnlDataBank.Controls.Add(Me.BtnGo)
        Me.PnlDataBank.Controls.Add(Me.CmbSearchDataBank)
        Me.PnlDataBank.Controls.Add(Me.Label3)
        Me.PnlDataBank.Controls.Add(Me.Label2)
        Me.PnlDataBank.Controls.Add(Me.btnClose)
        Me.PnlDataBank.Controls.Add(Me.btnSave)
        Me.PnlDataBank.Controls.Add(Me.CmbDeducteeTypeDataBank)
        Me.PnlDataBank.Controls.Add(Me.CbxDataBankAll)
        Me.PnlDataBank.Location = New System.Drawing.Point(12, 12)
        Me.PnlDataBank.Name = "PnlDataBank"
        Me.PnlDataBank.Size = New System.Drawing.Size(828, 412)
        Me.PnlDataBank.TabIndex = 9
        '
        'LstDataBankDedType
        '
        Me.LstDataBankDedType.HideSelection = True
        Me.LstDataBankDedType.Location = New System.Drawing.Point(9, 36)
        '
        '
        '
        Me.LstDataBankDedType.MasterTemplate.AllowAddNewRow = False
        Me.LstDataBankDedType.MasterTemplate.AllowCellContextMenu = False
        Me.LstDataBankDedType.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.LstDataBankDedType.MasterTemplate.AllowDeleteRow = False
        Me.LstDataBankDedType.MasterTemplate.AllowDragToGroup = False
        Me.LstDataBankDedType.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewCheckBoxColumn5.HeaderText = "Select"
        GridViewCheckBoxColumn5.Name = "column1"
        GridViewCheckBoxColumn5.Width = 51
        GridViewTextBoxColumn7.HeaderText = "Deductee Code"
        GridViewTextBoxColumn7.Name = "column2"
        GridViewTextBoxColumn7.Width = 103
        GridViewTextBoxColumn8.HeaderText = "Deductee Name"
        GridViewTextBoxColumn8.Name = "column3"
        GridViewTextBoxColumn8.Width = 249
        GridViewTextBoxColumn9.HeaderText = "Pan"
        GridViewTextBoxColumn9.Name = "column4"
        GridViewTextBoxColumn9.Width = 112
        GridViewTextBoxColumn12.HeaderText = "Deductee Type"
        GridViewTextBoxColumn12.Name = "column5"
        GridViewTextBoxColumn12.Width = 123
        GridViewTextBoxColumn13.HeaderText = "Recpt Type"
        GridViewTextBoxColumn13.Name = "column6"
        GridViewTextBoxColumn13.Width = 180
        GridViewTextBoxColumn14.HeaderText = "Deductee Id"
        GridViewTextBoxColumn14.IsVisible = False
        GridViewTextBoxColumn14.Name = "column7"
        GridViewTextBoxColumn14.Width = 10
        Me.LstDataBankDedType.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewCheckBoxColumn5, GridViewTextBoxColumn7, GridViewTextBoxColumn8, GridViewTextBoxColumn9, GridViewTextBoxColumn12, GridViewTextBoxColumn13, GridViewTextBoxColumn14})
        Me.LstDataBankDedType.MasterTemplate.EnableAlternatingRowColor = True
        Me.LstDataBankDedType.MasterTemplate.EnableGrouping = False
        Me.LstDataBankDedType.MasterTemplate.EnableSorting = False
        Me.LstDataBankDedType.MasterTemplate.SelectionMode = Telerik.WinControls.UI.GridViewSelectionMode.FullRowSelect
        Me.LstDataBankDedType.MasterTemplate.ShowFilteringRow = False
        Me.LstDataBankDedType.MasterTemplate.ShowRowHeaderColumn = False
        Me.LstDataBankDedType.Name = "LstDataBankDedType"
        Me.LstDataBankDedType.ShowGroupPanel = False
        Me.LstDataBankDedType.Size = New System.Drawing.Size(814, 329)
        Me.LstDataBankDedType.TabIndex = 33
        Me.LstDataBankDedType.Text = "RadGridView1"
        '
        'txtSearchDataBank
        '
        Me.txtSearchDataBank.Location = New System.Drawing.Point(307, 12)
        Me.txtSearchDataBank.Name = "txtSearchDataBank"
        Me.txtSearchDataBank.Size = New System.Drawing.Size(100, 20)
        Me.txtSearchDataBank.TabIndex = 4
        Me.txtSearchDataBank.ThemeName = "ValrelixETDS"
        Me.txtSearchDataBank.Visible = False
        '
        'BtnGo
        '
        Me.BtnGo.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnGo.ForeColor = System.Drawing.Color.Black
        Me.BtnGo.Location = New System.Drawing.Point(413, 11)
        Me.BtnGo.Name = "BtnGo"
        Me.BtnGo.Size = New System.Drawing.Size(46, 23)
        Me.BtnGo.TabIndex = 5
        Me.BtnGo.Text = "GO"
        Me.BtnGo.ThemeName = "ValrelixETDS"
        Me.BtnGo.Visible = False
        '
        'CmbSearchDataBank
        '
        Me.CmbSearchDataBank.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem29.TextWrap = True
        RadListDataItem30.Text = "Name"
        RadListDataItem30.TextWrap = True
        RadListDataItem31.Text = "PAN"
        RadListDataItem31.TextWrap = True
        RadListDataItem32.Text = "Deductee Type"
        RadListDataItem32.TextWrap = True
        Me.CmbSearchDataBank.Items.Add(RadListDataItem29)
        Me.CmbSearchDataBank.Items.Add(RadListDataItem30)
        Me.CmbSearchDataBank.Items.Add(RadListDataItem31)
        Me.CmbSearchDataBank.Items.Add(RadListDataItem32)
        Me.CmbSearchDataBank.Location = New System.Drawing.Point(179, 11)
        Me.CmbSearchDataBank.Name = "CmbSearchDataBank"
        Me.CmbSearchDataBank.Size = New System.Drawing.Size(121, 20)
        Me.CmbSearchDataBank.TabIndex = 3
        Me.CmbSearchDataBank.ThemeName = "ValrelixETDS"
        Me.CmbSearchDataBank.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(130, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 18)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Search"
        Me.Label3.ThemeName = "ValrelixETDS"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(17, 385)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 18)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Select Deductee Type"
        Me.Label2.ThemeName = "ValrelixETDS"
        Me.Label2.Visible = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Location = New System.Drawing.Point(748, 382)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "&Close"
        Me.btnClose.ThemeName = "ValrelixETDS"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.btnSave.ForeColor = System.Drawing.Color.Black
        Me.btnSave.Location = New System.Drawing.Point(667, 382)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "&Save"
        Me.btnSave.ThemeName = "ValrelixETDS"
        '
        'CmbDeducteeTypeDataBank
        '
        Me.CmbDeducteeTypeDataBank.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem33.Text = "Employee"
        RadListDataItem33.TextWrap = True
        RadListDataItem34.Text = "Others"
        RadListDataItem34.TextWrap = True
        RadListDataItem35.Text = "Both"
        RadListDataItem35.TextWrap = True
        Me.CmbDeducteeTypeDataBank.Items.Add(RadListDataItem33)
        Me.CmbDeducteeTypeDataBank.Items.Add(RadListDataItem34)
        Me.CmbDeducteeTypeDataBank.Items.Add(RadListDataItem35)
        Me.CmbDeducteeTypeDataBank.Location = New System.Drawing.Point(135, 382)
        Me.CmbDeducteeTypeDataBank.Name = "CmbDeducteeTypeDataBank"
        Me.CmbDeducteeTypeDataBank.Size = New System.Drawing.Size(105, 20)
        Me.CmbDeducteeTypeDataBank.TabIndex = 2
        Me.CmbDeducteeTypeDataBank.ThemeName = "ValrelixETDS"
        Me.CmbDeducteeTypeDataBank.Visible = False
        '
        'CbxDataBankAll
        '
        Me.CbxDataBankAll.Location = New System.Drawing.Point(9, 15)
        Me.CbxDataBankAll.Name = "CbxDataBankAll"
        Me.CbxDataBankAll.Size = New System.Drawing.Size(66, 18)
        Me.CbxDataBankAll.TabIndex = 1
        Me.CbxDataBankAll.TabStop = False
        Me.CbxDataBankAll.Text = "Select All"
        Me.CbxDataBankAll.ThemeName = "ValrelixETDS"
        '
        'pbr
        '
        Me.pbr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbr.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.pbr.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.pbr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(75, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.pbr.Location = New System.Drawing.Point(9, 367)
        Me.pbr.MarqueeAnimationSpeed = 10
        Me.pbr.Name = "pbr"
        Me.pbr.Size = New System.Drawing.Size(814, 10)
        Me.pbr.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbr.TabIndex = 34
        '
        'FrmImportDataBankRevised
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(848, 429)
        Me.Controls.Add(Me.PnlDataBank)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmImportDataBankRevised"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Data Bank "
        Me.PnlDataBank.ResumeLayout(False)
        Me.PnlDataBank.PerformLayout()
        CType(Me.LstDataBankDedType.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LstDataBankDedType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSearchDataBank, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnGo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbSearchDataBank, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbDeducteeTypeDataBank, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CbxDataBankAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PnlDataBank As System.Windows.Forms.Panel
    Friend WithEvents LstDataBankDedType As Telerik.WinControls.UI.RadGridView
    Friend WithEvents txtSearchDataBank As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents BtnGo As Telerik.WinControls.UI.RadButton
    Friend WithEvents CmbSearchDataBank As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents CmbDeducteeTypeDataBank As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CbxDataBankAll As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents pbr As ProgressBar
End Class

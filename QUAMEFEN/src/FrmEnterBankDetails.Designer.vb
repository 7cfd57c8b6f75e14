<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEnterBankDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEnterBankDetails))
        Me.DGVBankDetails = New System.Windows.Forms.DataGridView()
        Me.LblBankAccountNo = New Telerik.WinControls.UI.RadLabel()
        Me.LblBankBSRCode = New Telerik.WinControls.UI.RadLabel()
        Me.LblBankName = New Telerik.WinControls.UI.RadLabel()
        Me.LblBankBranch = New Telerik.WinControls.UI.RadLabel()
        Me.LblBankAddress = New Telerik.WinControls.UI.RadLabel()
        Me.TxtBankName = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtBankAccountNo = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtBankBranch = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtBankBSRCode = New Telerik.WinControls.UI.RadTextBox()
        Me.TxtBankAddress = New Telerik.WinControls.UI.RadTextBox()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.BTnEdit = New Telerik.WinControls.UI.RadButton()
        Me.BtnDelete = New Telerik.WinControls.UI.RadButton()
        Me.BtnClose = New Telerik.WinControls.UI.RadButton()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        CType(Me.DGVBankDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBankAccountNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBankBSRCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBankName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBankBranch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBankAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtBankName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtBankAccountNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtBankBranch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtBankBSRCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtBankAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BTnEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVBankDetails
        '
        Me.DGVBankDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DGVBankDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVBankDetails.Location = New System.Drawing.Point(2, 273)
        Me.DGVBankDetails.Name = "DGVBankDetails"
        Me.DGVBankDetails.Size = New System.Drawing.Size(709, 27)
        Me.DGVBankDetails.TabIndex = 10
        Me.DGVBankDetails.TabStop = False
        '
        'LblBankAccountNo
        '
        Me.LblBankAccountNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBankAccountNo.Location = New System.Drawing.Point(10, 139)
        Me.LblBankAccountNo.Name = "LblBankAccountNo"
        Me.LblBankAccountNo.Size = New System.Drawing.Size(76, 18)
        Me.LblBankAccountNo.TabIndex = 1
        Me.LblBankAccountNo.Text = "Account No"
        Me.LblBankAccountNo.ThemeName = "ValrelixETDS"
        Me.LblBankAccountNo.Visible = False
        '
        'LblBankBSRCode
        '
        Me.LblBankBSRCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBankBSRCode.Location = New System.Drawing.Point(368, 69)
        Me.LblBankBSRCode.Name = "LblBankBSRCode"
        Me.LblBankBSRCode.Size = New System.Drawing.Size(70, 18)
        Me.LblBankBSRCode.TabIndex = 1
        Me.LblBankBSRCode.Text = "BSR Code"
        Me.LblBankBSRCode.ThemeName = "ValrelixETDS"
        '
        'LblBankName
        '
        Me.LblBankName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBankName.Location = New System.Drawing.Point(8, 40)
        Me.LblBankName.Name = "LblBankName"
        Me.LblBankName.Size = New System.Drawing.Size(77, 18)
        Me.LblBankName.TabIndex = 1
        Me.LblBankName.Text = "Bank Name"
        Me.LblBankName.ThemeName = "ValrelixETDS"
        '
        'LblBankBranch
        '
        Me.LblBankBranch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBankBranch.Location = New System.Drawing.Point(8, 71)
        Me.LblBankBranch.Name = "LblBankBranch"
        Me.LblBankBranch.Size = New System.Drawing.Size(83, 18)
        Me.LblBankBranch.TabIndex = 1
        Me.LblBankBranch.Text = "Bank Branch"
        Me.LblBankBranch.ThemeName = "ValrelixETDS"
        '
        'LblBankAddress
        '
        Me.LblBankAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBankAddress.Location = New System.Drawing.Point(368, 39)
        Me.LblBankAddress.Name = "LblBankAddress"
        Me.LblBankAddress.Size = New System.Drawing.Size(90, 18)
        Me.LblBankAddress.TabIndex = 1
        Me.LblBankAddress.Text = "Bank Address"
        Me.LblBankAddress.ThemeName = "ValrelixETDS"
        '
        'TxtBankName
        '
        Me.TxtBankName.Location = New System.Drawing.Point(99, 38)
        Me.TxtBankName.MaxLength = 74
        Me.TxtBankName.Name = "TxtBankName"
        Me.TxtBankName.Size = New System.Drawing.Size(263, 20)
        Me.TxtBankName.TabIndex = 1
        Me.TxtBankName.ThemeName = "ValrelixETDS"
        '
        'TxtBankAccountNo
        '
        Me.TxtBankAccountNo.Location = New System.Drawing.Point(99, 139)
        Me.TxtBankAccountNo.MaxLength = 15
        Me.TxtBankAccountNo.Name = "TxtBankAccountNo"
        Me.TxtBankAccountNo.Size = New System.Drawing.Size(226, 20)
        Me.TxtBankAccountNo.TabIndex = 4
        Me.TxtBankAccountNo.ThemeName = "ValrelixETDS"
        Me.TxtBankAccountNo.Visible = False
        '
        'TxtBankBranch
        '
        Me.TxtBankBranch.Location = New System.Drawing.Point(99, 69)
        Me.TxtBankBranch.MaxLength = 74
        Me.TxtBankBranch.Name = "TxtBankBranch"
        Me.TxtBankBranch.Size = New System.Drawing.Size(263, 20)
        Me.TxtBankBranch.TabIndex = 2
        Me.TxtBankBranch.ThemeName = "ValrelixETDS"
        '
        'TxtBankBSRCode
        '
        Me.TxtBankBSRCode.Location = New System.Drawing.Point(470, 67)
        Me.TxtBankBSRCode.MaxLength = 7
        Me.TxtBankBSRCode.Name = "TxtBankBSRCode"
        Me.TxtBankBSRCode.Size = New System.Drawing.Size(226, 20)
        Me.TxtBankBSRCode.TabIndex = 5
        Me.TxtBankBSRCode.ThemeName = "ValrelixETDS"
        '
        'TxtBankAddress
        '
        Me.TxtBankAddress.Location = New System.Drawing.Point(470, 36)
        Me.TxtBankAddress.MaxLength = 149
        Me.TxtBankAddress.Name = "TxtBankAddress"
        Me.TxtBankAddress.Size = New System.Drawing.Size(226, 20)
        Me.TxtBankAddress.TabIndex = 3
        Me.TxtBankAddress.ThemeName = "ValrelixETDS"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(497, 126)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(82, 29)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "&Save"
        Me.Button1.ThemeName = "ValrelixETDS"
        '
        'BTnEdit
        '
        Me.BTnEdit.Location = New System.Drawing.Point(300, 238)
        Me.BTnEdit.Name = "BTnEdit"
        Me.BTnEdit.Size = New System.Drawing.Size(93, 29)
        Me.BTnEdit.TabIndex = 7
        Me.BTnEdit.TabStop = False
        Me.BTnEdit.Text = "&Edit"
        '
        'BtnDelete
        '
        Me.BtnDelete.Location = New System.Drawing.Point(402, 238)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(93, 29)
        Me.BtnDelete.TabIndex = 8
        Me.BtnDelete.TabStop = False
        Me.BtnDelete.Text = "&Delete"
        '
        'BtnClose
        '
        Me.BtnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.BtnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnClose.ForeColor = System.Drawing.Color.Black
        Me.BtnClose.Location = New System.Drawing.Point(602, 126)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(83, 29)
        Me.BtnClose.TabIndex = 9
        Me.BtnClose.Text = "&Close"
        Me.BtnClose.ThemeName = "ValrelixETDS"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(130, 243)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 29)
        Me.Button2.TabIndex = 11
        Me.Button2.TabStop = False
        Me.Button2.Text = "&Save"
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.AllowResize = False
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Location = New System.Drawing.Point(0, 0)
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Size = New System.Drawing.Size(712, 30)
        Me.RadTitleBar1.TabIndex = 12
        Me.RadTitleBar1.TabStop = False
        Me.RadTitleBar1.Text = "Enter Bank Details"
        '
        'RadPanel1
        '
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(712, 137)
        Me.RadPanel1.TabIndex = 13
        '
        'FrmEnterBankDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(712, 167)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnDelete)
        Me.Controls.Add(Me.BTnEdit)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TxtBankAddress)
        Me.Controls.Add(Me.TxtBankBSRCode)
        Me.Controls.Add(Me.TxtBankBranch)
        Me.Controls.Add(Me.TxtBankAccountNo)
        Me.Controls.Add(Me.TxtBankName)
        Me.Controls.Add(Me.LblBankAddress)
        Me.Controls.Add(Me.LblBankBranch)
        Me.Controls.Add(Me.LblBankName)
        Me.Controls.Add(Me.LblBankBSRCode)
        Me.Controls.Add(Me.LblBankAccountNo)
        Me.Controls.Add(Me.DGVBankDetails)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEnterBankDetails"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enter Bank Details"
        Me.ThemeName = "ValrelixETDS"
        CType(Me.DGVBankDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBankAccountNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBankBSRCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBankName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBankBranch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBankAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtBankName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtBankAccountNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtBankBranch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtBankBSRCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtBankAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BTnEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGVBankDetails As System.Windows.Forms.DataGridView
    Friend WithEvents LblBankAccountNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblBankBSRCode As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblBankName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblBankBranch As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblBankAddress As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtBankName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtBankAccountNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtBankBranch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtBankBSRCode As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtBankAddress As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents BTnEdit As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
End Class

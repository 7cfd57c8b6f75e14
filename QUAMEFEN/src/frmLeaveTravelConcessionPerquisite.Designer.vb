<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLeaveTravelConcessionPerquisite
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
        Dim RadListDataItem7 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem8 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem9 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckIsPublicTransportNo = New System.Windows.Forms.RadioButton()
        Me.CheckIsPublicTransport = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckIsTrainNo = New System.Windows.Forms.RadioButton()
        Me.CheckIsTrain = New System.Windows.Forms.RadioButton()
        Me.btnSave = New Telerik.WinControls.UI.RadButton()
        Me.txtTaxableAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.txtExemptAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.txtFirstClassFare = New Telerik.WinControls.UI.RadTextBox()
        Me.txtAmountSpent = New Telerik.WinControls.UI.RadTextBox()
        Me.ddFacilityProvided = New Telerik.WinControls.UI.RadDropDownList()
        Me.LTCLabel7 = New System.Windows.Forms.Label()
        Me.LTCLabel6 = New System.Windows.Forms.Label()
        Me.LTCLabel5 = New System.Windows.Forms.Label()
        Me.LTCLabel4 = New System.Windows.Forms.Label()
        Me.LTCLabel3 = New System.Windows.Forms.Label()
        Me.LTCLabel2 = New System.Windows.Forms.Label()
        Me.LTCLabel1 = New System.Windows.Forms.Label()
        Me.cancelButton = New Telerik.WinControls.UI.RadButton()
        Me.resetButton = New Telerik.WinControls.UI.RadButton()
        Me.save_grid_changes_and_exit = New Telerik.WinControls.UI.RadButton()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaxableAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExemptAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFirstClassFare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountSpent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ddFacilityProvided, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.cancelButton)
        Me.Panel1.Controls.Add(Me.resetButton)
        Me.Panel1.Controls.Add(Me.save_grid_changes_and_exit)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.txtTaxableAmount)
        Me.Panel1.Controls.Add(Me.txtExemptAmount)
        Me.Panel1.Controls.Add(Me.txtFirstClassFare)
        Me.Panel1.Controls.Add(Me.txtAmountSpent)
        Me.Panel1.Controls.Add(Me.ddFacilityProvided)
        Me.Panel1.Controls.Add(Me.LTCLabel7)
        Me.Panel1.Controls.Add(Me.LTCLabel6)
        Me.Panel1.Controls.Add(Me.LTCLabel5)
        Me.Panel1.Controls.Add(Me.LTCLabel4)
        Me.Panel1.Controls.Add(Me.LTCLabel3)
        Me.Panel1.Controls.Add(Me.LTCLabel2)
        Me.Panel1.Controls.Add(Me.LTCLabel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(781, 488)
        Me.Panel1.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CheckIsPublicTransportNo)
        Me.Panel3.Controls.Add(Me.CheckIsPublicTransport)
        Me.Panel3.Location = New System.Drawing.Point(600, 83)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(140, 26)
        Me.Panel3.TabIndex = 14
        '
        'CheckIsPublicTransportNo
        '
        Me.CheckIsPublicTransportNo.AutoSize = True
        Me.CheckIsPublicTransportNo.Location = New System.Drawing.Point(57, 4)
        Me.CheckIsPublicTransportNo.Name = "CheckIsPublicTransportNo"
        Me.CheckIsPublicTransportNo.Size = New System.Drawing.Size(40, 17)
        Me.CheckIsPublicTransportNo.TabIndex = 1
        Me.CheckIsPublicTransportNo.TabStop = True
        Me.CheckIsPublicTransportNo.Text = "No"
        Me.CheckIsPublicTransportNo.UseVisualStyleBackColor = True
        '
        'CheckIsPublicTransport
        '
        Me.CheckIsPublicTransport.AutoSize = True
        Me.CheckIsPublicTransport.Location = New System.Drawing.Point(6, 4)
        Me.CheckIsPublicTransport.Name = "CheckIsPublicTransport"
        Me.CheckIsPublicTransport.Size = New System.Drawing.Size(40, 17)
        Me.CheckIsPublicTransport.TabIndex = 0
        Me.CheckIsPublicTransport.TabStop = True
        Me.CheckIsPublicTransport.Text = "Yes"
        Me.CheckIsPublicTransport.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.CheckIsTrainNo)
        Me.Panel2.Controls.Add(Me.CheckIsTrain)
        Me.Panel2.Location = New System.Drawing.Point(600, 58)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(140, 26)
        Me.Panel2.TabIndex = 13
        '
        'CheckIsTrainNo
        '
        Me.CheckIsTrainNo.AutoSize = True
        Me.CheckIsTrainNo.Location = New System.Drawing.Point(57, 5)
        Me.CheckIsTrainNo.Name = "CheckIsTrainNo"
        Me.CheckIsTrainNo.Size = New System.Drawing.Size(40, 17)
        Me.CheckIsTrainNo.TabIndex = 1
        Me.CheckIsTrainNo.TabStop = True
        Me.CheckIsTrainNo.Text = "No"
        Me.CheckIsTrainNo.UseVisualStyleBackColor = True
        '
        'CheckIsTrain
        '
        Me.CheckIsTrain.AutoSize = True
        Me.CheckIsTrain.Location = New System.Drawing.Point(6, 5)
        Me.CheckIsTrain.Name = "CheckIsTrain"
        Me.CheckIsTrain.Size = New System.Drawing.Size(40, 17)
        Me.CheckIsTrain.TabIndex = 0
        Me.CheckIsTrain.TabStop = True
        Me.CheckIsTrain.Text = "Yes"
        Me.CheckIsTrain.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSave.Location = New System.Drawing.Point(257, 429)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(78, 22)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Save"
        '
        'txtTaxableAmount
        '
        Me.txtTaxableAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTaxableAmount.Enabled = False
        Me.txtTaxableAmount.Location = New System.Drawing.Point(600, 160)
        Me.txtTaxableAmount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTaxableAmount.MaxLength = 15
        Me.txtTaxableAmount.Name = "txtTaxableAmount"
        Me.txtTaxableAmount.Size = New System.Drawing.Size(140, 20)
        Me.txtTaxableAmount.TabIndex = 9
        Me.txtTaxableAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTaxableAmount.ThemeName = "ValrelixETDS"
        '
        'txtExemptAmount
        '
        Me.txtExemptAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtExemptAmount.Enabled = False
        Me.txtExemptAmount.Location = New System.Drawing.Point(600, 135)
        Me.txtExemptAmount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtExemptAmount.MaxLength = 15
        Me.txtExemptAmount.Name = "txtExemptAmount"
        Me.txtExemptAmount.Size = New System.Drawing.Size(140, 20)
        Me.txtExemptAmount.TabIndex = 8
        Me.txtExemptAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtExemptAmount.ThemeName = "ValrelixETDS"
        '
        'txtFirstClassFare
        '
        Me.txtFirstClassFare.Location = New System.Drawing.Point(600, 110)
        Me.txtFirstClassFare.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtFirstClassFare.MaxLength = 15
        Me.txtFirstClassFare.Name = "txtFirstClassFare"
        Me.txtFirstClassFare.Size = New System.Drawing.Size(140, 20)
        Me.txtFirstClassFare.TabIndex = 7
        Me.txtFirstClassFare.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFirstClassFare.ThemeName = "ValrelixETDS"
        '
        'txtAmountSpent
        '
        Me.txtAmountSpent.Location = New System.Drawing.Point(600, 35)
        Me.txtAmountSpent.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtAmountSpent.MaxLength = 15
        Me.txtAmountSpent.Name = "txtAmountSpent"
        Me.txtAmountSpent.Size = New System.Drawing.Size(140, 20)
        Me.txtAmountSpent.TabIndex = 2
        Me.txtAmountSpent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAmountSpent.ThemeName = "ValrelixETDS"
        '
        'ddFacilityProvided
        '
        Me.ddFacilityProvided.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem7.Text = "Select"
        RadListDataItem7.TextWrap = True
        RadListDataItem8.Text = "Metro"
        RadListDataItem8.TextWrap = True
        RadListDataItem9.Text = "Others"
        RadListDataItem9.TextWrap = True
        Me.ddFacilityProvided.Items.Add(RadListDataItem7)
        Me.ddFacilityProvided.Items.Add(RadListDataItem8)
        Me.ddFacilityProvided.Items.Add(RadListDataItem9)
        Me.ddFacilityProvided.Location = New System.Drawing.Point(600, 10)
        Me.ddFacilityProvided.Name = "ddFacilityProvided"
        Me.ddFacilityProvided.Size = New System.Drawing.Size(140, 20)
        Me.ddFacilityProvided.TabIndex = 1
        Me.ddFacilityProvided.ThemeName = "ValrelixETDS"
        '
        'LTCLabel7
        '
        Me.LTCLabel7.AutoSize = True
        Me.LTCLabel7.Location = New System.Drawing.Point(10, 160)
        Me.LTCLabel7.Name = "LTCLabel7"
        Me.LTCLabel7.Size = New System.Drawing.Size(121, 13)
        Me.LTCLabel7.TabIndex = 6
        Me.LTCLabel7.Text = "Taxable amount of LTC"
        '
        'LTCLabel6
        '
        Me.LTCLabel6.AutoSize = True
        Me.LTCLabel6.Location = New System.Drawing.Point(10, 135)
        Me.LTCLabel6.Name = "LTCLabel6"
        Me.LTCLabel6.Size = New System.Drawing.Size(120, 13)
        Me.LTCLabel6.TabIndex = 5
        Me.LTCLabel6.Text = "Exempt amount of LTC"
        '
        'LTCLabel5
        '
        Me.LTCLabel5.AutoSize = True
        Me.LTCLabel5.Location = New System.Drawing.Point(10, 110)
        Me.LTCLabel5.Name = "LTCLabel5"
        Me.LTCLabel5.Size = New System.Drawing.Size(373, 13)
        Me.LTCLabel5.TabIndex = 4
        Me.LTCLabel5.Text = "Amount of air conditioned first class/deluxe class fare by shortest route"
        '
        'LTCLabel4
        '
        Me.LTCLabel4.AutoSize = True
        Me.LTCLabel4.Location = New System.Drawing.Point(10, 85)
        Me.LTCLabel4.Name = "LTCLabel4"
        Me.LTCLabel4.Size = New System.Drawing.Size(347, 13)
        Me.LTCLabel4.TabIndex = 3
        Me.LTCLabel4.Text = "Place of journey are connected by any recognized public transport"
        '
        'LTCLabel3
        '
        Me.LTCLabel3.AutoSize = True
        Me.LTCLabel3.Location = New System.Drawing.Point(10, 60)
        Me.LTCLabel3.Name = "LTCLabel3"
        Me.LTCLabel3.Size = New System.Drawing.Size(207, 13)
        Me.LTCLabel3.TabIndex = 2
        Me.LTCLabel3.Text = "Place of journey are connected by train"
        '
        'LTCLabel2
        '
        Me.LTCLabel2.AutoSize = True
        Me.LTCLabel2.Location = New System.Drawing.Point(10, 35)
        Me.LTCLabel2.Name = "LTCLabel2"
        Me.LTCLabel2.Size = New System.Drawing.Size(165, 13)
        Me.LTCLabel2.TabIndex = 1
        Me.LTCLabel2.Text = "Net amount spent by employer"
        '
        'LTCLabel1
        '
        Me.LTCLabel1.AutoSize = True
        Me.LTCLabel1.Location = New System.Drawing.Point(10, 10)
        Me.LTCLabel1.Name = "LTCLabel1"
        Me.LTCLabel1.Size = New System.Drawing.Size(130, 13)
        Me.LTCLabel1.TabIndex = 0
        Me.LTCLabel1.Text = "Journey is performed by"
        '
        'cancelButton
        '
        Me.cancelButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cancelButton.Location = New System.Drawing.Point(512, 429)
        Me.cancelButton.Name = "cancelButton"
        Me.cancelButton.Size = New System.Drawing.Size(78, 22)
        Me.cancelButton.TabIndex = 179
        Me.cancelButton.Text = "Cancel"
        '
        'resetButton
        '
        Me.resetButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.resetButton.Enabled = False
        Me.resetButton.Location = New System.Drawing.Point(426, 429)
        Me.resetButton.Name = "resetButton"
        Me.resetButton.Size = New System.Drawing.Size(78, 22)
        Me.resetButton.TabIndex = 178
        Me.resetButton.Text = "Delete"
        '
        'save_grid_changes_and_exit
        '
        Me.save_grid_changes_and_exit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.save_grid_changes_and_exit.Location = New System.Drawing.Point(342, 429)
        Me.save_grid_changes_and_exit.Name = "save_grid_changes_and_exit"
        Me.save_grid_changes_and_exit.Size = New System.Drawing.Size(78, 22)
        Me.save_grid_changes_and_exit.TabIndex = 177
        Me.save_grid_changes_and_exit.Text = "Save && Close"
        '
        'frmLeaveTravelConcessionPerquisite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(781, 488)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmLeaveTravelConcessionPerquisite"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Leave travel concession"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.btnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaxableAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExemptAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFirstClassFare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountSpent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ddFacilityProvided, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cancelButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.resetButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.save_grid_changes_and_exit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents LTCLabel7 As Label
    Friend WithEvents LTCLabel6 As Label
    Friend WithEvents LTCLabel5 As Label
    Friend WithEvents LTCLabel4 As Label
    Friend WithEvents LTCLabel3 As Label
    Friend WithEvents LTCLabel2 As Label
    Friend WithEvents LTCLabel1 As Label
    Friend WithEvents ddFacilityProvided As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents txtTaxableAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtExemptAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtFirstClassFare As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAmountSpent As Telerik.WinControls.UI.RadTextBox
    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents Panel2 As Panel
    Friend WithEvents CheckIsTrainNo As RadioButton
    Friend WithEvents CheckIsTrain As RadioButton
    Friend WithEvents Panel3 As Panel
    Friend WithEvents CheckIsPublicTransportNo As RadioButton
    Friend WithEvents CheckIsPublicTransport As RadioButton
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
End Class

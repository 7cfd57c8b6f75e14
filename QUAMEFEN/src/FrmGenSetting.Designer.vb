<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGenSetting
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
        Me.RadGroupBox1 = New Telerik.WinControls.UI.RadGroupBox()
        Me.CmbQtr = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.RadGroupBox3 = New Telerik.WinControls.UI.RadGroupBox()
        Me.CmbFormCode = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadGroupBox2 = New Telerik.WinControls.UI.RadGroupBox()
        Me.CmbFinYear = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.ChkAutoCsi = New Telerik.WinControls.UI.RadCheckBox()
        Me.ChkAutoBackup = New Telerik.WinControls.UI.RadCheckBox()
        Me.ChkBackupRem = New Telerik.WinControls.UI.RadCheckBox()
        Me.ChkVerifyChallan = New Telerik.WinControls.UI.RadCheckBox()
        Me.ChkAutoReview = New Telerik.WinControls.UI.RadCheckBox()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        Me.RadButton2 = New Telerik.WinControls.UI.RadButton()
        CType(Me.RadGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadGroupBox1.SuspendLayout()
        CType(Me.CmbQtr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me.RadGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadGroupBox3.SuspendLayout()
        CType(Me.CmbFormCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadGroupBox2.SuspendLayout()
        CType(Me.CmbFinYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChkAutoCsi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChkAutoBackup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChkBackupRem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChkVerifyChallan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChkAutoReview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadGroupBox1
        '
        Me.RadGroupBox1.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.RadGroupBox1.Controls.Add(Me.CmbQtr)
        Me.RadGroupBox1.Controls.Add(Me.RadLabel3)
        Me.RadGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGroupBox1.HeaderText = "Default Quarter"
        Me.RadGroupBox1.Location = New System.Drawing.Point(192, 0)
        Me.RadGroupBox1.Name = "RadGroupBox1"
        Me.RadGroupBox1.Size = New System.Drawing.Size(179, 50)
        Me.RadGroupBox1.TabIndex = 0
        Me.RadGroupBox1.Text = "Default Quarter"
        '
        'CmbQtr
        '
        Me.CmbQtr.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CmbQtr.Location = New System.Drawing.Point(80, 21)
        Me.CmbQtr.Name = "CmbQtr"
        Me.CmbQtr.Size = New System.Drawing.Size(90, 20)
        Me.CmbQtr.TabIndex = 5
        '
        'RadLabel3
        '
        Me.RadLabel3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel3.Location = New System.Drawing.Point(6, 23)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(68, 17)
        Me.RadLabel3.TabIndex = 4
        Me.RadLabel3.Text = "Quarter : "
        '
        'RadPanel1
        '
        Me.RadPanel1.Controls.Add(Me.RadGroupBox1)
        Me.RadPanel1.Controls.Add(Me.RadGroupBox3)
        Me.RadPanel1.Controls.Add(Me.RadGroupBox2)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadPanel1.Location = New System.Drawing.Point(0, 0)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(567, 50)
        Me.RadPanel1.TabIndex = 1
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).BoxStyle = Telerik.WinControls.BorderBoxStyle.FourBorders
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).Width = 0.0!
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).LeftWidth = 0.0!
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).TopWidth = 0.0!
        CType(Me.RadPanel1.GetChildAt(0).GetChildAt(1), Telerik.WinControls.Primitives.BorderPrimitive).RightWidth = 0.0!
        '
        'RadGroupBox3
        '
        Me.RadGroupBox3.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.RadGroupBox3.Controls.Add(Me.CmbFormCode)
        Me.RadGroupBox3.Controls.Add(Me.RadLabel2)
        Me.RadGroupBox3.Dock = System.Windows.Forms.DockStyle.Right
        Me.RadGroupBox3.HeaderText = "Default Form Type"
        Me.RadGroupBox3.Location = New System.Drawing.Point(371, 0)
        Me.RadGroupBox3.Name = "RadGroupBox3"
        Me.RadGroupBox3.Size = New System.Drawing.Size(196, 50)
        Me.RadGroupBox3.TabIndex = 1
        Me.RadGroupBox3.Text = "Default Form Type"
        Me.RadGroupBox3.Visible = False
        '
        'CmbFormCode
        '
        Me.CmbFormCode.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CmbFormCode.Location = New System.Drawing.Point(98, 19)
        Me.CmbFormCode.Name = "CmbFormCode"
        Me.CmbFormCode.Size = New System.Drawing.Size(90, 20)
        Me.CmbFormCode.TabIndex = 3
        '
        'RadLabel2
        '
        Me.RadLabel2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel2.Location = New System.Drawing.Point(6, 21)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(86, 17)
        Me.RadLabel2.TabIndex = 2
        Me.RadLabel2.Text = "Form Type : "
        '
        'RadGroupBox2
        '
        Me.RadGroupBox2.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.RadGroupBox2.Controls.Add(Me.CmbFinYear)
        Me.RadGroupBox2.Controls.Add(Me.RadLabel1)
        Me.RadGroupBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.RadGroupBox2.HeaderText = "Default Financial Year"
        Me.RadGroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.RadGroupBox2.Name = "RadGroupBox2"
        Me.RadGroupBox2.Size = New System.Drawing.Size(192, 50)
        Me.RadGroupBox2.TabIndex = 0
        Me.RadGroupBox2.Text = "Default Financial Year"
        '
        'CmbFinYear
        '
        Me.CmbFinYear.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CmbFinYear.Location = New System.Drawing.Point(93, 21)
        Me.CmbFinYear.Name = "CmbFinYear"
        Me.CmbFinYear.Size = New System.Drawing.Size(90, 20)
        Me.CmbFinYear.TabIndex = 1
        '
        'RadLabel1
        '
        Me.RadLabel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadLabel1.Location = New System.Drawing.Point(12, 23)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(75, 17)
        Me.RadLabel1.TabIndex = 0
        Me.RadLabel1.Text = "Fin. Year : "
        '
        'ChkAutoCsi
        '
        Me.ChkAutoCsi.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkAutoCsi.Location = New System.Drawing.Point(12, 56)
        Me.ChkAutoCsi.Name = "ChkAutoCsi"
        Me.ChkAutoCsi.Size = New System.Drawing.Size(420, 19)
        Me.ChkAutoCsi.TabIndex = 2
        Me.ChkAutoCsi.Text = "Auto CSI File (downloading) (Internet connection required)"
        '
        'ChkAutoBackup
        '
        Me.ChkAutoBackup.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkAutoBackup.Location = New System.Drawing.Point(12, 81)
        Me.ChkAutoBackup.Name = "ChkAutoBackup"
        Me.ChkAutoBackup.Size = New System.Drawing.Size(397, 19)
        Me.ChkAutoBackup.TabIndex = 3
        Me.ChkAutoBackup.Text = "Auto backup before updating (Live Update) of software."
        '
        'ChkBackupRem
        '
        Me.ChkBackupRem.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBackupRem.Location = New System.Drawing.Point(12, 106)
        Me.ChkBackupRem.Name = "ChkBackupRem"
        Me.ChkBackupRem.Size = New System.Drawing.Size(354, 19)
        Me.ChkBackupRem.TabIndex = 4
        Me.ChkBackupRem.Text = "Reminder for backup before closing the software."
        Me.ChkBackupRem.ToggleState = Telerik.WinControls.Enumerations.ToggleState.[On]
        '
        'ChkVerifyChallan
        '
        Me.ChkVerifyChallan.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkVerifyChallan.Location = New System.Drawing.Point(12, 131)
        Me.ChkVerifyChallan.Name = "ChkVerifyChallan"
        Me.ChkVerifyChallan.Size = New System.Drawing.Size(436, 19)
        Me.ChkVerifyChallan.TabIndex = 5
        Me.ChkVerifyChallan.Text = "Verify challan before saving (internet connection is required)."
        Me.ChkVerifyChallan.Visible = False
        '
        'ChkAutoReview
        '
        Me.ChkAutoReview.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkAutoReview.Location = New System.Drawing.Point(12, 156)
        Me.ChkAutoReview.Name = "ChkAutoReview"
        Me.ChkAutoReview.Size = New System.Drawing.Size(347, 19)
        Me.ChkAutoReview.TabIndex = 6
        Me.ChkAutoReview.Text = "Auto review of generated file for default notices."
        Me.ChkAutoReview.Visible = False
        '
        'RadButton1
        '
        Me.RadButton1.Location = New System.Drawing.Point(170, 181)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(110, 24)
        Me.RadButton1.TabIndex = 7
        Me.RadButton1.Text = "Save"
        '
        'RadButton2
        '
        Me.RadButton2.Location = New System.Drawing.Point(286, 181)
        Me.RadButton2.Name = "RadButton2"
        Me.RadButton2.Size = New System.Drawing.Size(110, 24)
        Me.RadButton2.TabIndex = 8
        Me.RadButton2.Text = "Close"
        '
        'FrmGenSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(567, 210)
        Me.Controls.Add(Me.RadButton2)
        Me.Controls.Add(Me.RadButton1)
        Me.Controls.Add(Me.ChkAutoReview)
        Me.Controls.Add(Me.ChkVerifyChallan)
        Me.Controls.Add(Me.ChkBackupRem)
        Me.Controls.Add(Me.ChkAutoBackup)
        Me.Controls.Add(Me.ChkAutoCsi)
        Me.Controls.Add(Me.RadPanel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGenSetting"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "General Settings"
        CType(Me.RadGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadGroupBox1.ResumeLayout(False)
        Me.RadGroupBox1.PerformLayout()
        CType(Me.CmbQtr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        CType(Me.RadGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadGroupBox3.ResumeLayout(False)
        Me.RadGroupBox3.PerformLayout()
        CType(Me.CmbFormCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadGroupBox2.ResumeLayout(False)
        Me.RadGroupBox2.PerformLayout()
        CType(Me.CmbFinYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChkAutoCsi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChkAutoBackup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChkBackupRem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChkVerifyChallan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChkAutoReview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadGroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadGroupBox3 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents RadGroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents CmbFinYear As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbFormCode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbQtr As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChkAutoCsi As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents ChkAutoBackup As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents ChkBackupRem As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents ChkVerifyChallan As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents ChkAutoReview As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButton2 As Telerik.WinControls.UI.RadButton
End Class

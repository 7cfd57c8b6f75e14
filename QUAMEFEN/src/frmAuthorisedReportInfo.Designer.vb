Partial Class frmAuthorisedReportInfo
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.grp24QPlaceDate = New Telerik.WinControls.UI.RadGroupBox()
        Me.cmbquater = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblquater = New Telerik.WinControls.UI.RadLabel()
        Me.cmb24QMonth = New Telerik.WinControls.UI.RadDropDownList()
        Me.lbl24QMonth = New Telerik.WinControls.UI.RadLabel()
        Me.txt24QDate = New Telerik.WinControls.UI.RadTextBox()
        Me.txt24QFatherName = New Telerik.WinControls.UI.RadTextBox()
        Me.txt24QPlace = New Telerik.WinControls.UI.RadTextBox()
        Me.lbl24QFatherName = New Telerik.WinControls.UI.RadLabel()
        Me.lbl24QDate = New Telerik.WinControls.UI.RadLabel()
        Me.lbl24QPlace = New Telerik.WinControls.UI.RadLabel()
        Me.btnAuthorisedReportInfoOk = New Telerik.WinControls.UI.RadButton()
        Me.btnAuthorisedReportInfoCancel = New Telerik.WinControls.UI.RadButton()
        Me.lblSeries = New Telerik.WinControls.UI.RadLabel()
        Me.cmbSeries = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblSeriesNo = New Telerik.WinControls.UI.RadLabel()
        Me.txtSeriesNo = New Telerik.WinControls.UI.RadTextBox()
        Me.chkChoice = New Telerik.WinControls.UI.RadCheckBox()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.chknewformat = New Telerik.WinControls.UI.RadCheckBox()
        Me.cmbType = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblType = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.txtamedmend = New Telerik.WinControls.UI.RadTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ChkRptPartB = New Telerik.WinControls.UI.RadCheckBox()
        Me.chkNew16 = New Telerik.WinControls.UI.RadCheckBox()
        Me.dgvAuthorised = New Telerik.WinControls.UI.RadGridView()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.PbarPdf = New System.Windows.Forms.ProgressBar()
        CType(Me.grp24QPlaceDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp24QPlaceDate.SuspendLayout()
        CType(Me.cmbquater, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblquater, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmb24QMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl24QMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt24QDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt24QFatherName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt24QPlace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl24QFatherName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl24QDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl24QPlace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAuthorisedReportInfoOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAuthorisedReportInfoCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSeriesNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSeriesNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkChoice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chknewformat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtamedmend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.ChkRptPartB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNew16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAuthorised, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAuthorised.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPanel1.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grp24QPlaceDate
        '
        Me.grp24QPlaceDate.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me.grp24QPlaceDate.Controls.Add(Me.cmbquater)
        Me.grp24QPlaceDate.Controls.Add(Me.lblquater)
        Me.grp24QPlaceDate.Controls.Add(Me.cmb24QMonth)
        Me.grp24QPlaceDate.Controls.Add(Me.lbl24QMonth)
        Me.grp24QPlaceDate.Controls.Add(Me.txt24QDate)
        Me.grp24QPlaceDate.Controls.Add(Me.txt24QFatherName)
        Me.grp24QPlaceDate.Controls.Add(Me.txt24QPlace)
        Me.grp24QPlaceDate.Controls.Add(Me.lbl24QFatherName)
        Me.grp24QPlaceDate.Controls.Add(Me.lbl24QDate)
        Me.grp24QPlaceDate.Controls.Add(Me.lbl24QPlace)
        Me.grp24QPlaceDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grp24QPlaceDate.HeaderText = ""
        Me.grp24QPlaceDate.Location = New System.Drawing.Point(6, 190)
        Me.grp24QPlaceDate.Name = "grp24QPlaceDate"
        Me.grp24QPlaceDate.Size = New System.Drawing.Size(639, 68)
        Me.grp24QPlaceDate.TabIndex = 3
        Me.grp24QPlaceDate.TabStop = False
        '
        'cmbquater
        '
        Me.cmbquater.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbquater.Location = New System.Drawing.Point(521, 17)
        Me.cmbquater.Name = "cmbquater"
        Me.cmbquater.Size = New System.Drawing.Size(110, 20)
        Me.cmbquater.TabIndex = 5
        '
        'lblquater
        '
        Me.lblquater.Location = New System.Drawing.Point(466, 20)
        Me.lblquater.Name = "lblquater"
        Me.lblquater.Size = New System.Drawing.Size(45, 18)
        Me.lblquater.TabIndex = 4
        Me.lblquater.Text = "Quarter"
        '
        'cmb24QMonth
        '
        Me.cmb24QMonth.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmb24QMonth.Location = New System.Drawing.Point(521, 39)
        Me.cmb24QMonth.Name = "cmb24QMonth"
        Me.cmb24QMonth.Size = New System.Drawing.Size(110, 20)
        Me.cmb24QMonth.TabIndex = 9
        '
        'lbl24QMonth
        '
        Me.lbl24QMonth.Location = New System.Drawing.Point(466, 42)
        Me.lbl24QMonth.Name = "lbl24QMonth"
        Me.lbl24QMonth.Size = New System.Drawing.Size(40, 18)
        Me.lbl24QMonth.TabIndex = 8
        Me.lbl24QMonth.Text = "Month"
        '
        'txt24QDate
        '
        Me.txt24QDate.Location = New System.Drawing.Point(324, 17)
        Me.txt24QDate.Name = "txt24QDate"
        Me.txt24QDate.Size = New System.Drawing.Size(116, 20)
        Me.txt24QDate.TabIndex = 3
        '
        'txt24QFatherName
        '
        Me.txt24QFatherName.Location = New System.Drawing.Point(131, 44)
        Me.txt24QFatherName.Name = "txt24QFatherName"
        Me.txt24QFatherName.Size = New System.Drawing.Size(307, 20)
        Me.txt24QFatherName.TabIndex = 7
        Me.txt24QFatherName.Visible = False
        '
        'txt24QPlace
        '
        Me.txt24QPlace.Location = New System.Drawing.Point(131, 17)
        Me.txt24QPlace.Name = "txt24QPlace"
        Me.txt24QPlace.Size = New System.Drawing.Size(116, 20)
        Me.txt24QPlace.TabIndex = 1
        '
        'lbl24QFatherName
        '
        Me.lbl24QFatherName.Location = New System.Drawing.Point(16, 47)
        Me.lbl24QFatherName.Name = "lbl24QFatherName"
        Me.lbl24QFatherName.Size = New System.Drawing.Size(78, 18)
        Me.lbl24QFatherName.TabIndex = 6
        Me.lbl24QFatherName.Text = "Father's Name"
        Me.lbl24QFatherName.Visible = False
        '
        'lbl24QDate
        '
        Me.lbl24QDate.Location = New System.Drawing.Point(263, 20)
        Me.lbl24QDate.Name = "lbl24QDate"
        Me.lbl24QDate.Size = New System.Drawing.Size(30, 18)
        Me.lbl24QDate.TabIndex = 2
        Me.lbl24QDate.Text = "Date"
        '
        'lbl24QPlace
        '
        Me.lbl24QPlace.Location = New System.Drawing.Point(16, 20)
        Me.lbl24QPlace.Name = "lbl24QPlace"
        Me.lbl24QPlace.Size = New System.Drawing.Size(32, 18)
        Me.lbl24QPlace.TabIndex = 0
        Me.lbl24QPlace.Text = "Place"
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
        'lblSeries
        '
        Me.lblSeries.Location = New System.Drawing.Point(14, 277)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(68, 18)
        Me.lblSeries.TabIndex = 5
        Me.lblSeries.Text = "Select Series"
        '
        'cmbSeries
        '
        Me.cmbSeries.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbSeries.Location = New System.Drawing.Point(105, 273)
        Me.cmbSeries.Name = "cmbSeries"
        Me.cmbSeries.Size = New System.Drawing.Size(79, 20)
        Me.cmbSeries.TabIndex = 6
        '
        'lblSeriesNo
        '
        Me.lblSeriesNo.Location = New System.Drawing.Point(190, 277)
        Me.lblSeriesNo.Name = "lblSeriesNo"
        Me.lblSeriesNo.Size = New System.Drawing.Size(54, 18)
        Me.lblSeriesNo.TabIndex = 7
        Me.lblSeriesNo.Text = "Series No"
        '
        'txtSeriesNo
        '
        Me.txtSeriesNo.Location = New System.Drawing.Point(263, 265)
        Me.txtSeriesNo.MaxLength = 5
        Me.txtSeriesNo.Name = "txtSeriesNo"
        Me.txtSeriesNo.Size = New System.Drawing.Size(68, 20)
        Me.txtSeriesNo.TabIndex = 9
        '
        'chkChoice
        '
        Me.chkChoice.Location = New System.Drawing.Point(6, 6)
        Me.chkChoice.Name = "chkChoice"
        Me.chkChoice.Size = New System.Drawing.Size(76, 18)
        Me.chkChoice.TabIndex = 0
        Me.chkChoice.Text = "Form 16AA"
        Me.chkChoice.Visible = False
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
        'chknewformat
        '
        Me.chknewformat.Location = New System.Drawing.Point(101, 6)
        Me.chknewformat.Name = "chknewformat"
        Me.chknewformat.Size = New System.Drawing.Size(81, 18)
        Me.chknewformat.TabIndex = 1
        Me.chknewformat.Text = "New Format"
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.cmbType.Location = New System.Drawing.Point(205, 264)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(78, 20)
        Me.cmbType.TabIndex = 8
        '
        'lblType
        '
        Me.lblType.AutoSize = False
        Me.lblType.Location = New System.Drawing.Point(12, 260)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(189, 31)
        Me.lblType.TabIndex = 4
        Me.lblType.Text = "Has Any Statement filled earlier for this Quarter"
        '
        'Label2
        '
        Me.Label2.AutoSize = False
        Me.Label2.Location = New System.Drawing.Point(337, 259)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(182, 30)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Privisional Receipt No. of Orignal Statement"
        '
        'txtamedmend
        '
        Me.txtamedmend.Location = New System.Drawing.Point(523, 264)
        Me.txtamedmend.MaxLength = 15
        Me.txtamedmend.Name = "txtamedmend"
        Me.txtamedmend.Size = New System.Drawing.Size(110, 20)
        Me.txtamedmend.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ChkRptPartB)
        Me.Panel1.Controls.Add(Me.chknewformat)
        Me.Panel1.Controls.Add(Me.btnAuthorisedReportInfoOk)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.btnAuthorisedReportInfoCancel)
        Me.Panel1.Controls.Add(Me.chkChoice)
        Me.Panel1.Controls.Add(Me.chkNew16)
        Me.Panel1.Location = New System.Drawing.Point(6, 296)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(639, 29)
        Me.Panel1.TabIndex = 12
        '
        'ChkRptPartB
        '
        Me.ChkRptPartB.Location = New System.Drawing.Point(203, 6)
        Me.ChkRptPartB.Name = "ChkRptPartB"
        Me.ChkRptPartB.Size = New System.Drawing.Size(74, 18)
        Me.ChkRptPartB.TabIndex = 20
        Me.ChkRptPartB.Text = "Part B only"
        Me.ChkRptPartB.Visible = False
        '
        'chkNew16
        '
        Me.chkNew16.Location = New System.Drawing.Point(349, 7)
        Me.chkNew16.Name = "chkNew16"
        Me.chkNew16.Size = New System.Drawing.Size(58, 18)
        Me.chkNew16.TabIndex = 5
        Me.chkNew16.Text = "New 16"
        '
        'dgvAuthorised
        '
        Me.dgvAuthorised.BeginEditMode = Telerik.WinControls.RadGridViewBeginEditMode.BeginEditProgrammatically
        Me.dgvAuthorised.Location = New System.Drawing.Point(6, 33)
        '
        'dgvAuthorised.MasterTemplate
        '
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
        Me.dgvAuthorised.Size = New System.Drawing.Size(639, 161)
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
        Me.RadTitleBar1.Text = "Authorised Persons"
        '
        'RadPanel1
        '
        Me.RadPanel1.AutoScrollToCurrentControl = False
        Me.RadPanel1.Controls.Add(Me.PbarPdf)
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Location = New System.Drawing.Point(0, 30)
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Size = New System.Drawing.Size(657, 311)
        Me.RadPanel1.TabIndex = 15
        '
        'PbarPdf
        '
        Me.PbarPdf.Location = New System.Drawing.Point(6, 297)
        Me.PbarPdf.Name = "PbarPdf"
        Me.PbarPdf.Size = New System.Drawing.Size(639, 10)
        Me.PbarPdf.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PbarPdf.TabIndex = 0
        Me.PbarPdf.Visible = False
        '
        'frmAuthorisedReportInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.btnAuthorisedReportInfoCancel
        Me.ClientSize = New System.Drawing.Size(657, 341)
        Me.Controls.Add(Me.dgvAuthorised)
        Me.Controls.Add(Me.cmbType)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.txtamedmend)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSeriesNo)
        Me.Controls.Add(Me.lblSeriesNo)
        Me.Controls.Add(Me.cmbSeries)
        Me.Controls.Add(Me.lblSeries)
        Me.Controls.Add(Me.grp24QPlaceDate)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(657, 331)
        Me.Name = "frmAuthorisedReportInfo"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Authorised Persons"
        CType(Me.grp24QPlaceDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp24QPlaceDate.ResumeLayout(False)
        Me.grp24QPlaceDate.PerformLayout()
        CType(Me.cmbquater, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblquater, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmb24QMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl24QMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt24QDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt24QFatherName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt24QPlace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl24QFatherName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl24QDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl24QPlace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAuthorisedReportInfoOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAuthorisedReportInfoCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSeries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSeries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSeriesNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSeriesNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkChoice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chknewformat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtamedmend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.ChkRptPartB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNew16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAuthorised.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAuthorised, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadTitleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPanel1.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

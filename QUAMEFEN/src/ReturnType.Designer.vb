Imports Telerik.WinControls.UI
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReturnType
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    'Required by the Windows Form Designer
    'Layout: title bar; return type (regular / correction); form; correction options (C1..C9, Y);
    'quarter and CSI period; organisation password; OK / Cancel (221 high: ReturnType sets that height).
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RadTitleBar1 = New Telerik.WinControls.UI.RadTitleBar()
        Me.RadPanel1 = New Telerik.WinControls.UI.RadPanel()
        Me.Panel2 = New Telerik.WinControls.UI.RadPanel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.rdbRegular = New System.Windows.Forms.RadioButton()
        Me.rdbRevised = New System.Windows.Forms.RadioButton()
        Me.llRevisedReturnHelp = New System.Windows.Forms.LinkLabel()
        Me.PanelForm = New Telerik.WinControls.UI.RadPanel()
        Me.RadioButtonForm24Q = New System.Windows.Forms.RadioButton()
        Me.RadioButtonForm26Q = New System.Windows.Forms.RadioButton()
        Me.RadioButtonForm27Q = New System.Windows.Forms.RadioButton()
        Me.RadioButtonForm27EQ = New System.Windows.Forms.RadioButton()
        Me.RadioButtonForm15GH = New System.Windows.Forms.RadioButton()
        Me.PanelOption = New Telerik.WinControls.UI.RadPanel()
        Me.CheckBoxOptionDeductor = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBoxOptionChallan = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBoxOptionDedutee = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBoxOptionSalary = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBoxOptionPAN = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBoxOptionAddChallan = New Telerik.WinControls.UI.RadCheckBox()
        Me.CheckBoxOptionCancel = New Telerik.WinControls.UI.RadCheckBox()
        Me.C1help = New System.Windows.Forms.LinkLabel()
        Me.C2HELP = New System.Windows.Forms.LinkLabel()
        Me.C3help = New System.Windows.Forms.LinkLabel()
        Me.C4help = New System.Windows.Forms.LinkLabel()
        Me.c5help = New System.Windows.Forms.LinkLabel()
        Me.c9help = New System.Windows.Forms.LinkLabel()
        Me.yhelp = New System.Windows.Forms.LinkLabel()
        Me.Rdb126 = New System.Windows.Forms.RadioButton()
        Me.rdb128 = New System.Windows.Forms.RadioButton()
        Me.PanelCSI = New Telerik.WinControls.UI.RadPanel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.CmbQuarter = New Telerik.WinControls.UI.RadDropDownList()
        Me.ChkAutoCsi = New Telerik.WinControls.UI.RadCheckBox()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.DateTimePickerFrom = New WinFormsStandIn.DateTimePicker()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.DateTimePickerTo = New WinFormsStandIn.DateTimePicker()
        chkReImportConso = New System.Windows.Forms.CheckBox()
        Me.lblPwd = New Telerik.WinControls.UI.RadLabel()
        Me.txtPwd = New Telerik.WinControls.UI.RadTextBox()
        Me.btnOK = New Telerik.WinControls.UI.RadButton()
        Me.BtnCancel = New Telerik.WinControls.UI.RadButton()
        Me.SuspendLayout()
        '
        'RadTitleBar1
        '
        Me.RadTitleBar1.Name = "RadTitleBar1"
        Me.RadTitleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RadTitleBar1.Height = 28
        Me.RadTitleBar1.Text = "Select Return Type"
        '
        'RadPanel1: everything below the title bar
        '
        Me.RadPanel1.Name = "RadPanel1"
        Me.RadPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPanel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel2, Me.PanelForm, Me.PanelOption, Me.PanelCSI, Me.lblPwd, Me.txtPwd, Me.btnOK, Me.BtnCancel})
        '
        'Panel2: regular or correction return
        '
        Me.Panel2.Name = "Panel2"
        Me.Panel2.SetBounds(10, 2, 500, 30)
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.rdbRegular, Me.rdbRevised, Me.llRevisedReturnHelp})
        Me.Label2.Name = "Label2" : Me.Label2.Text = "Return Type" : Me.Label2.SetBounds(6, 8, 90, 20)
        Me.rdbRegular.Name = "rdbRegular" : Me.rdbRegular.Text = "Regular" : Me.rdbRegular.SetBounds(110, 6, 90, 22)
        Me.rdbRevised.Name = "rdbRevised" : Me.rdbRevised.Text = "Correction" : Me.rdbRevised.SetBounds(210, 6, 100, 22)
        Me.llRevisedReturnHelp.Name = "llRevisedReturnHelp" : Me.llRevisedReturnHelp.Text = "Help" : Me.llRevisedReturnHelp.SetBounds(320, 8, 60, 20)
        '
        'PanelForm: the form of the return
        '
        Me.PanelForm.Name = "PanelForm"
        Me.PanelForm.SetBounds(10, 32, 500, 30)
        Me.PanelForm.Controls.AddRange(New System.Windows.Forms.Control() {Me.RadioButtonForm24Q, Me.RadioButtonForm26Q, Me.RadioButtonForm27Q, Me.RadioButtonForm27EQ, Me.RadioButtonForm15GH})
        Me.RadioButtonForm24Q.Name = "RadioButtonForm24Q" : Me.RadioButtonForm24Q.Text = "24Q" : Me.RadioButtonForm24Q.SetBounds(6, 6, 80, 22)
        Me.RadioButtonForm24Q.Checked = True
        Me.RadioButtonForm26Q.Name = "RadioButtonForm26Q" : Me.RadioButtonForm26Q.Text = "26Q" : Me.RadioButtonForm26Q.SetBounds(96, 6, 80, 22)
        Me.RadioButtonForm27Q.Name = "RadioButtonForm27Q" : Me.RadioButtonForm27Q.Text = "27Q" : Me.RadioButtonForm27Q.SetBounds(186, 6, 80, 22)
        Me.RadioButtonForm27EQ.Name = "RadioButtonForm27EQ" : Me.RadioButtonForm27EQ.Text = "27EQ" : Me.RadioButtonForm27EQ.SetBounds(276, 6, 90, 22)
        Me.RadioButtonForm15GH.Name = "RadioButtonForm15GH" : Me.RadioButtonForm15GH.Text = "15G/15H" : Me.RadioButtonForm15GH.SetBounds(400, 6, 90, 22)
        '
        'PanelOption: type of correction, each with its help link; FVU version of old years
        '
        Me.PanelOption.Name = "PanelOption"
        Me.PanelOption.SetBounds(10, 62, 500, 114)
        Me.PanelOption.Visible = False
        Dim opts As Object()() = {({Me.CheckBoxOptionDeductor, "C1 Deductor", Me.C1help}), ({Me.CheckBoxOptionChallan, "C2 Challan", Me.C2HELP}),
            ({Me.CheckBoxOptionDedutee, "C3 Deductee", Me.C3help}), ({Me.CheckBoxOptionSalary, "C4 Salary", Me.C4help}),
            ({Me.CheckBoxOptionPAN, "C5 PAN Update", Me.c5help}), ({Me.CheckBoxOptionAddChallan, "C9 Add Challan", Me.c9help}),
            ({Me.CheckBoxOptionCancel, "Y Cancel Return", Me.yhelp})}
        For i As Integer = 0 To opts.Length - 1
            Dim chk As Telerik.WinControls.UI.RadCheckBox = CType(opts(i)(0), Telerik.WinControls.UI.RadCheckBox)
            Dim lnk As System.Windows.Forms.LinkLabel = CType(opts(i)(2), System.Windows.Forms.LinkLabel)
            chk.Text = CStr(opts(i)(1)) : chk.SetBounds(6 + (i Mod 3) * 165, 6 + (i \ 3) * 26, 115, 22)
            lnk.Text = "?" : lnk.SetBounds(124 + (i Mod 3) * 165, 8 + (i \ 3) * 26, 20, 20)
            Me.PanelOption.Controls.Add(chk) : Me.PanelOption.Controls.Add(lnk)
        Next
        Me.CheckBoxOptionDeductor.Name = "CheckBoxOptionDeductor" : Me.CheckBoxOptionChallan.Name = "CheckBoxOptionChallan"
        Me.CheckBoxOptionDedutee.Name = "CheckBoxOptionDedutee" : Me.CheckBoxOptionSalary.Name = "CheckBoxOptionSalary"
        Me.CheckBoxOptionPAN.Name = "CheckBoxOptionPAN" : Me.CheckBoxOptionAddChallan.Name = "CheckBoxOptionAddChallan"
        Me.CheckBoxOptionCancel.Name = "CheckBoxOptionCancel"
        Me.C1help.Name = "C1help" : Me.C2HELP.Name = "C2HELP" : Me.C3help.Name = "C3help" : Me.C4help.Name = "C4help"
        Me.c5help.Name = "c5help" : Me.c9help.Name = "c9help" : Me.yhelp.Name = "yhelp"
        Me.Rdb126.Name = "Rdb126" : Me.Rdb126.Text = "FVU 2.126" : Me.Rdb126.SetBounds(6, 86, 100, 22)
        Me.rdb128.Name = "rdb128" : Me.rdb128.Text = "FVU 2.128" : Me.rdb128.SetBounds(120, 86, 100, 22)
        Me.PanelOption.Controls.Add(Me.Rdb126) : Me.PanelOption.Controls.Add(Me.rdb128)
        '
        'PanelCSI: quarter and the period of the challan status (CSI) file
        '
        Me.PanelCSI.Name = "PanelCSI"
        Me.PanelCSI.SetBounds(10, 62, 500, 80)
        Me.PanelCSI.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.CmbQuarter, Me.ChkAutoCsi, Me.Label6, Me.Label3, Me.DateTimePickerFrom, Me.Label4, Me.DateTimePickerTo, chkReImportConso})
        Me.Label1.Name = "Label1" : Me.Label1.Text = "Quarter" : Me.Label1.SetBounds(6, 8, 90, 20)
        Me.CmbQuarter.Name = "CmbQuarter" : Me.CmbQuarter.SetBounds(110, 6, 160, 22)
        Me.CmbQuarter.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ChkAutoCsi.Name = "ChkAutoCsi" : Me.ChkAutoCsi.Text = "Download CSI automatically" : Me.ChkAutoCsi.SetBounds(290, 6, 200, 22)
        Me.Label6.Name = "Label6" : Me.Label6.Text = "CSI period" : Me.Label6.SetBounds(6, 32, 90, 20)
        Me.Label3.Name = "Label3" : Me.Label3.Text = "From" : Me.Label3.SetBounds(110, 32, 40, 20)
        Me.DateTimePickerFrom.Name = "DateTimePickerFrom" : Me.DateTimePickerFrom.SetBounds(150, 30, 120, 22)
        Me.DateTimePickerFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom : Me.DateTimePickerFrom.CustomFormat = "dd/MM/yyyy"
        Me.Label4.Name = "Label4" : Me.Label4.Text = "To" : Me.Label4.SetBounds(290, 32, 30, 20)
        Me.DateTimePickerTo.Name = "DateTimePickerTo" : Me.DateTimePickerTo.SetBounds(320, 30, 120, 22)
        Me.DateTimePickerTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom : Me.DateTimePickerTo.CustomFormat = "dd/MM/yyyy"
        chkReImportConso.Name = "chkReImportConso" : chkReImportConso.Text = "Import the consolidated file again" : chkReImportConso.SetBounds(6, 56, 300, 22)
        chkReImportConso.Visible = False
        '
        'lblPwd / txtPwd: the organisation's password (hidden when it has none)
        '
        Me.lblPwd.Name = "lblPwd" : Me.lblPwd.Text = "Password" : Me.lblPwd.SetBounds(16, 150, 90, 20)
        Me.txtPwd.Name = "txtPwd" : Me.txtPwd.SetBounds(120, 148, 160, 22) : Me.txtPwd.PasswordChar = "*"c
        '
        'btnOK / BtnCancel
        '
        Me.btnOK.Name = "btnOK" : Me.btnOK.Text = "&OK" : Me.btnOK.SetBounds(320, 146, 90, 26)
        Me.BtnCancel.Name = "BtnCancel" : Me.BtnCancel.Text = "&Cancel" : Me.BtnCancel.SetBounds(420, 146, 90, 26)
        '
        'ReturnType
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(522, 221)
        Me.Controls.Add(Me.RadPanel1)
        Me.Controls.Add(Me.RadTitleBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReturnType"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Return Type"
        Me.ResumeLayout(False)
    End Sub


    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbQuarter As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents rdbRegular As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRevised As System.Windows.Forms.RadioButton

    Friend WithEvents btnOK As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents ChkAutoCsi As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Panel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CheckBoxOptionDeductor As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadioButtonForm26Q As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonForm24Q As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonForm27Q As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxOptionCancel As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBoxOptionChallan As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBoxOptionSalary As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadioButtonForm27EQ As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxOptionPAN As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents PanelForm As Telerik.WinControls.UI.RadPanel
    Friend WithEvents CheckBoxOptionAddChallan As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBoxOptionDedutee As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents PanelOption As Telerik.WinControls.UI.RadPanel
    Friend WithEvents Rdb126 As System.Windows.Forms.RadioButton
    Friend WithEvents rdb128 As System.Windows.Forms.RadioButton
    Friend WithEvents DateTimePickerFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel2 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents llRevisedReturnHelp As LinkLabel
    Friend WithEvents C1help As LinkLabel
    Friend WithEvents C4help As LinkLabel
    Friend WithEvents C3help As LinkLabel
    Friend WithEvents C2HELP As LinkLabel
    Friend WithEvents yhelp As LinkLabel
    Friend WithEvents c9help As LinkLabel
    Friend WithEvents c5help As LinkLabel
    Friend WithEvents PanelCSI As Telerik.WinControls.UI.RadPanel
    Friend WithEvents lblPwd As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtPwd As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadTitleBar1 As Telerik.WinControls.UI.RadTitleBar
    Friend WithEvents RadPanel1 As Telerik.WinControls.UI.RadPanel
    Friend WithEvents RadioButtonForm15GH As System.Windows.Forms.RadioButton
    Public Shared WithEvents chkReImportConso As System.Windows.Forms.CheckBox
End Class

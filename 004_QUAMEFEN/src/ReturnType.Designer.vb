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

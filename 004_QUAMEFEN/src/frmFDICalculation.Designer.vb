Partial Class frmFDICalculation
    Inherits Telerik.WinControls.UI.RadForm

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents VisualStudio2012LightTheme1 As Telerik.WinControls.Themes.VisualStudio2012LightTheme
    Friend WithEvents CommandBarButton1 As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents CommandBarSeparator4 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents CommandBarSeparator3 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents CommandBarSeparator2 As Telerik.WinControls.UI.CommandBarSeparator
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbChlnSerial As Telerik.WinControls.UI.RadDropDownList

    Friend WithEvents Lbl13 As Telerik.WinControls.UI.RadLabel

    Friend WithEvents CboDeducteeCode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Panel4 As Panel
    Friend WithEvents CheckBox1 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CboDeducteePAN As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Lbl15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CboDeDeducteeName As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnCreateEmp As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txtFees As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtChallan As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label36 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDateDeposit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label34 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtBSR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTDSDetails As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOthers As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtInerest As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtChallanAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtTotChlnAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents dtOpening As DateTimePicker
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents txtFDPeriod As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents dtMaturity As DateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtCustNumb As Telerik.WinControls.UI.RadTextBox
End Class

Partial Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm

End Class

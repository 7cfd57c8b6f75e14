' Declares the form's four RadButton fields WithEvents, so Handles clauses anywhere in this
' partial class can bind their click events.
Partial Public Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents btnDelete As Telerik.WinControls.UI.RadButton

    Private WithEvents btnSaveClose As Telerik.WinControls.UI.RadButton

    Private WithEvents btnCancel As Telerik.WinControls.UI.RadButton
    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
End Class

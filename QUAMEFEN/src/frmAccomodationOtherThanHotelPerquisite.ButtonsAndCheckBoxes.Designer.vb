Partial Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
    Private WithEvents cancelButton As Telerik.WinControls.UI.RadButton
    Private WithEvents resetButton As Telerik.WinControls.UI.RadButton
    Private WithEvents save_grid_changes_and_exit As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkIfFunished12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIfFunished11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIfFunished10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIfFunished9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIfFunished8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIfFunished7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIfFunished6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIfFunished5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIfFunished4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIfFunished3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIfFunished2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIfFunished1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEmployer12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEmployer11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEmployer10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEmployer9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEmployer8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEmployer7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEmployer6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEmployer5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEmployer4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEmployer3 As System.Windows.Forms.CheckBox

End Class

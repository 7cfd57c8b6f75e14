Partial Class frmLunchRefreshmentInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents btnSave As Telerik.WinControls.UI.RadButton
End Class

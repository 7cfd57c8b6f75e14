Partial Class FrmFVUImport
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents pbr As System.Windows.Forms.ProgressBar
End Class

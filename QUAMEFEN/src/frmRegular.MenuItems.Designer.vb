Partial Class FrmRegular
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents RadMenuItem20 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem21 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem22 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem23 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem24 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem25 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem26 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem27 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem28 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem29 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem30 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem31 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem32 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem33 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem34 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem35 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem36 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem37 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem38 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem39 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem40 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem41 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem42 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem43 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem44 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem45 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem46 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem47 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem48 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem49 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem50 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem51 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem52 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem53 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem54 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem55 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem56 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem57 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem58 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem59 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem60 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem61 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem62 As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuItem63 As Telerik.WinControls.UI.RadMenuItem
End Class

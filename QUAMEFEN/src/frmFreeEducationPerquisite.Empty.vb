Imports System.Math
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Layouts

Partial Public Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm

End Class

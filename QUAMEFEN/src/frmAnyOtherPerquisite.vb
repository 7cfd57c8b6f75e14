' Designer-generated part of a Telerik form that declares six numbered dropdown lists with
' WithEvents, so event handlers elsewhere in the class can attach to them.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmAnyOtherPerquisite

    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The designer's container for the form's non-visual components; nothing in this part assigns
    ''' it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ddFacilityProvided6 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided5 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided4 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided3 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided1 As Telerik.WinControls.UI.RadDropDownList

End Class

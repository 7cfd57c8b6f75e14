' Declares fifteen drop-down lists, numbered 1 to 15 and listed in descending order, as
' designer-managed fields of a Telerik form, together with the components container the designer
' uses.
Imports DataAccessLayer
Imports Telerik.WinControls.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLunchRefreshmentPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class bind to each list's events through Handles clauses,
    ''' and assigning a different control to the field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents ddFacilityProvided15 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided14 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided13 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided12 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided11 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided10 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided9 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided8 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided7 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided6 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided5 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided4 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided3 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided2 As Telerik.WinControls.UI.RadDropDownList
    ''' <summary>
    ''' All fifteen lists share one type and differ only by numeric suffix; Friend access exposes
    ''' each to any code in the same assembly.
    ''' </summary>
    Friend WithEvents ddFacilityProvided1 As Telerik.WinControls.UI.RadDropDownList

End Class

' Declares fields for the same form whose other part totals and saves the rows: the designer's
' component container, a label, and one facility drop-down for each of the 24 rows. The drop-downs
' are typed as Telerik RadDropDownList, in line with the Telerik RadForm base class. Because every
' control field is declared WithEvents, a Handles clause anywhere in the partial class can attach
' to it, as the save button's click handler does. Each drop-down's number suffix must stay in step
' with the same row's boxes, because the other part finds rows by those names.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGasWaterElectricityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets a Handles clause bind to whatever control this field currently holds, so
    ''' assigning a new control here moves any such handlers to it.
    ''' </summary>
    Friend WithEvents Label3 As Label
    ''' <summary>
    ''' There is one facility drop-down per row, listed here from 24 down to 1, and each shares its
    ''' row's suffix with that row's NOP, txtSalary, txtAmoRec and txtTP boxes.
    ''' </summary>
    Friend WithEvents ddFacilityProvided24 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided23 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided22 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided21 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided20 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided19 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided18 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided17 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ddFacilityProvided16 As Telerik.WinControls.UI.RadDropDownList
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
    ''' Suffix 1 pairs with NOP1, whose error provider SaveData reads at ErrProv(0), one below the
    ''' suffix, as NOP3 maps to ErrProv(2).
    ''' </summary>
    Friend WithEvents ddFacilityProvided1 As Telerik.WinControls.UI.RadDropDownList


End Class

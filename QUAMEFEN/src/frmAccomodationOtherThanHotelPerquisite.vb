' Holds the control fields of a Telerik RadForm: Telerik text boxes, twelve Telerik buttons and a
' drop-down list, alongside standard WinForms panels, labels, radio buttons and a check box. Each
' field is declared Friend WithEvents, so event handlers can attach through Handles clauses and
' other code in the same assembly can reach the controls directly.
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' RadTextBox fields hold text, so any numeric value read from them must be parsed by the code
    ''' that uses it.
    ''' </summary>
    Friend WithEvents txtPerquisiteValue10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    ''' <summary>
    ''' The buttons btnComp1 to btnComp12 are declared out of numeric order, so their order here
    ''' says nothing about layout or tab order.
    ''' </summary>
    Friend WithEvents btnComp1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnComp4 As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnComp3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnComp2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnComp12 As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnComp11 As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnComp10 As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnComp9 As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnComp8 As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnComp7 As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnComp6 As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnComp5 As Telerik.WinControls.UI.RadButton
    Friend WithEvents chkIsRFAAuto As CheckBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    ''' <summary>
    ''' pnlAccom, pnlAccomOld and pnlAccomNew are plain WinForms panels, unlike the Telerik controls
    ''' around them.
    ''' </summary>
    Friend WithEvents pnlAccom As Panel
    Friend WithEvents RdNo As RadioButton
    Friend WithEvents RdYes As RadioButton
    Friend WithEvents pnlAccomOld As Panel
    Friend WithEvents pnlAccomNew As Panel
    Friend WithEvents Label28 As Label
    ''' <summary>
    ''' This is a Telerik RadDropDownList, so its selection is read through that control's own API,
    ''' not a WinForms ComboBox's.
    ''' </summary>
    Friend WithEvents ddlFirstFinYear As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label29 As Label
    Friend WithEvents txtValOfPerFirstFY As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents txtIndValOfPerFirstFY As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents txtValOfPerquiste As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents txtCostOfInflation As Telerik.WinControls.UI.RadTextBox

End Class

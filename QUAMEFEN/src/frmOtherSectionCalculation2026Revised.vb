' Declares the designer-generated half of a Telerik RadForm: its text box, label and working
' fields, which persist for the life of each form instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtUniqueIdForm121 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblUniqueIdForm121 As Telerik.WinControls.UI.RadLabel

    ''' <summary>
    ''' At class level, Dim makes these fields Private to the form.
    ''' </summary>
    Dim RegCap As String
    Dim LoadType As Boolean
    Dim ApplicableActualRate As Double

    Dim validtranscheck As Boolean
    Dim TdsAmount As Double
    Dim BalAmount As Double
    Dim TotTDSAmount As Double
    Dim LoadType1 As Boolean
    Friend sFSelDDR As String

    Dim iStrOrgType As String

    Public ChallanSerialRevised As String
    Public TrnSectionCodeRevised As String


    Dim ChallanAmountOnLoad As Double
    Dim Bookentrygovt As Boolean
    Dim serialstring As String
    ''' <summary>
    ''' The As clause covers both names, so Sectioncode and Optioncode are both String.
    ''' </summary>
    Dim Sectioncode, Optioncode As String
    Dim cmboChangesReflacted As Boolean
End Class

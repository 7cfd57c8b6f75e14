' Declares the text box fields of a designer-generated Telerik RadForm partial class. There is one
' field for each numbered employer asset cost box and two for sums. Each field is Friend
' WithEvents. Because of this, other code in the assembly can read the boxes, and any Handles
' clause in the class attaches to whichever control the field holds.
Imports DataAccessLayer.ClsCommon
Imports Telerik.WinControls.UI
Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The asset cost suffixes run 1 to 11, 15 and 18 to 23, declared in no numeric order. A loop
    ''' over 1 to 23 that builds names would find no box for the other numbers.
    ''' </summary>
    Friend WithEvents txtAssetCostEmployer11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer10 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer9 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer23 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer22 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer8 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer7 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer21 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer6 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer15 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer18 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer20 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer5 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer19 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtAssetCostEmployer1 As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' These two sum boxes are separate from the totals line above, and code must address them by
    ''' their own names.
    ''' </summary>
    Friend WithEvents txtSumNoOfYears As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' Assigning a new control to this WithEvents field moves any Handles clause for it to the new
    ''' control.
    ''' </summary>
    Friend WithEvents txtSumDepreciatedValue As Telerik.WinControls.UI.RadTextBox

End Class

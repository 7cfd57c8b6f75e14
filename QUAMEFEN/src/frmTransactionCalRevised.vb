' Declares part of a Telerik RadForm-derived form class that holds a component container and date,
' string and double fields; this part neither reads nor writes them.
Imports DataAccessLayer.ClsDLTransaction
Imports DataAccessLayer
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Export
Imports Telerik.WinControls.Export
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Dim at class level makes these fields Private.
    ''' </summary>
    Dim datecheck As Date
    ''' <summary>
    ''' Friend exposes this field to other code in the same assembly.
    ''' </summary>
    Friend TrnSectionCode As String
    Dim BalAmount As Double
    Dim TotTDSAmount As Double

    Private sectioncode As String
    Private Optioncode As String

End Class

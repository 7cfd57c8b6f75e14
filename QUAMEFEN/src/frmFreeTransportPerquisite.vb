' Declares the fields behind a Telerik RadForm for free transport perquisites: one label and
' twenty-four checkboxes numbered 1 to 24. Every control field is WithEvents, so other parts of
' this partial class can handle its events with Handles clauses. The class is marked as
' designer-generated and inherits all window behaviour from RadForm. The imports make the data
' access layer, SQL client and Telerik namespaces available without qualification.
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports Telerik.WinControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFreeTransportPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' With WithEvents, assigning a control to one of these fields attaches any matching Handles
    ''' methods to it. Reassigning the field detaches those methods from the old control first.
    ''' </summary>
    Friend WithEvents ChkIsRailAir24 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir23 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir21 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir20 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir19 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' ChkIsRailAir22 is declared out of numeric order, between 19 and 18. Field declaration order
    ''' has no effect on how Visual Basic uses these fields.
    ''' </summary>
    Friend WithEvents ChkIsRailAir22 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir18 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir17 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir16 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir15 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir14 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir13 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir12 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir11 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir10 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir9 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir8 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir7 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir6 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir5 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir4 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir3 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkIsRailAir2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Only 24 rows of controls are declared here. A 25th row would need its own full set of eight
    ''' fields with the next suffix.
    ''' </summary>
    Friend WithEvents ChkIsRailAir1 As System.Windows.Forms.CheckBox

#Region "Private Variables"

#End Region

#Region "Class Variables"

#End Region

End Class

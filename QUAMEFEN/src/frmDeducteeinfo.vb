' Declares the fields of a Telerik RadForm partial class: labels, check boxes, two text boxes,
' panels and three split containers, plus a string and a Boolean of form state. Every control
' field is Friend and WithEvents, so other code in the assembly can reach it and event handlers
' can bind to it with Handles clauses.
Imports GenricClass
Imports System.Data.SqlClient
Imports TelerikData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Designer-style container for non-control components; nothing shown here assigns it, so it
    ''' stays Nothing until other code does.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents re-hooks any Handles-bound handlers whenever one of these fields is reassigned.
    ''' </summary>
    Friend WithEvents RadLabel29 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents chkIsTDSliable27EQSubmitted As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents chkIsTDSliable27EQ As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel30 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents RadCheckBox3 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel36 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel34 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadCheckBox2 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadCheckBox1 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel35 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents chkAmtDeposited As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel33 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents chkNewRegime As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel32 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents chkGrossedUp As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel31 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    ''' <summary>
    ''' These three check boxes share their base names with chkAmtDeposited, chkNewRegime and
    ''' chkGrossedUp, adding a User suffix.
    ''' </summary>
    Friend WithEvents chkAmtDepositedUser As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel37 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents chkNewRegimeUser As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel38 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents chkGrossedUpUser As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadLabel39 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel40 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel41 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtUniqueIdForm121A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtUniqueIdForm121C As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel14 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Dim at class level makes this field Private; it starts as Nothing.
    ''' </summary>
    Dim mnth As String
    ''' <summary>
    ''' Starts as False until code sets it.
    ''' </summary>
    Private cCheck As Boolean
End Class

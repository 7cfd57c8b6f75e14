' Declares the controls of a Telerik RadForm partial class: two RadGridView grids with their
' panels and labels, plus text boxes, drop-down lists, a check box, a command bar button and a
' picture box, along with three private state fields. Every control field is WithEvents, so any
' method of this class whose Handles clause names one is attached to that control's events, and
' assigning a new control to the field moves those handlers to it.
Imports System.ComponentModel
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these controls directly, not only
    ''' code inside this form.
    ''' </summary>
    Friend WithEvents DgvLandLord As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel7 As Panel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PanelSuperAnnuation As Panel
    Friend WithEvents DgvSuperannuation As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel5 As Panel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld337A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel337A As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' Unlike the Telerik controls around it, this is a standard WinForms CheckBox, so its
    ''' properties and events follow System.Windows.Forms rather than the Telerik API.
    ''' </summary>
    Friend WithEvents ChkStandarddeduction As CheckBox
    Friend WithEvents RadLabel10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOtherSource1922B As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadTextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CommandBarButtonCreateEmpMaster As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel8 As Panel
    ''' <summary>
    ''' This field and CmbIsNewResimeNoYes are separate RadDropDownList controls whose names differ
    ''' only in word order, and neither declaration gives them items.
    ''' </summary>
    Friend WithEvents CmbIsNewResimeYesNo As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld16 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CmbIsNewResimeNoYes As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents PictureBox1 As PictureBox

    ''' <summary>
    ''' Dim at class level makes these fields Private, so only code inside this class, in any of its
    ''' partial files, can read or change them.
    ''' </summary>
    Dim LoadType As Boolean
    Dim dgvedit As String
    Private RecState As Integer

End Class

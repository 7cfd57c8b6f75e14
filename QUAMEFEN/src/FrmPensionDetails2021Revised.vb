' Declares, as fields of a Telerik RadForm, the grids, save buttons, text boxes, checkbox,
' drop-down lists, picture box and timer the form works with. It also declares a few plain fields
' that hold state for the form.
Imports System.ComponentModel
Imports DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method of this class attach to these controls' events through a Handles
    ''' clause. Friend makes the controls reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnLandlordSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents PanelHousingLoan As Panel
    Friend WithEvents DgvLender As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel9 As Panel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnLenderSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents PanelSuperAnnuation As Panel
    Friend WithEvents DgvSuperannuation As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel5 As Panel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnSuperannuationSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtFld337A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChkStandarddeduction As CheckBox
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOtherSource1922B As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents CmbIsNewResimeYesNo As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents CmbIsNewResimeNoYes As Telerik.WinControls.UI.RadDropDownList
    ''' <summary>
    ''' A Windows Forms timer raises its Tick event on the UI thread, so a handler for it can change
    ''' the controls above directly, without marshalling the call.
    ''' </summary>
    Friend WithEvents timerRezemeChanged As System.Windows.Forms.Timer

    ''' <summary>
    ''' These are Private fields, so only members of this class can read or change them.
    ''' </summary>
    Private LoadType As Boolean

    Private dgvedit As String

    ''' <summary>
    ''' These are Public fields, so code that creates the form can set or read them.
    ''' </summary>
    Public SalaryidRevised As String
    Public SalaryRecordFlag As String
    ''' <summary>
    ''' Dim at class level declares a Private field, with the same access as LoadType and dgvedit.
    ''' </summary>
    Dim RecState As Integer

End Class

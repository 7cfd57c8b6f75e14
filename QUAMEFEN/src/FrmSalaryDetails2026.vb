' Declares the designer-made controls of a Telerik RadForm, plus four form-level state fields. As
' a partial class, it shares all of these members with the other parts of the same class, and
' nothing in it runs on its own.
Imports System.ComponentModel
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is declared WithEvents, so any method of this class can handle its events
    ''' through a Handles clause. Assigning a new control to such a field moves those handlers from
    ''' the old control to the new one. Friend access lets code anywhere in the same assembly reach
    ''' these controls.
    ''' </summary>
    Friend WithEvents ChkStandarddeduction As CheckBox
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOtherSource1922B As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadTextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtHPIncome As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CommandBarButtonCreateEmpMaster As Telerik.WinControls.UI.CommandBarButton
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents CmbIsNewResimeYesNo As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As Label
    Friend WithEvents btnSalaryDetails As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnAllowances As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtFld1a As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents btnPerquisite As Telerik.WinControls.UI.RadButton
    Friend WithEvents Timer1 As Timer
    Friend WithEvents CmbIsNewResimeNoYes As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents RadLabel14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtFld388A As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbSpeciNonSpeci As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents btnOpenGratuity As Telerik.WinControls.UI.RadButton
    Friend WithEvents pnlGratuity As Panel
    Friend WithEvents DGVGratuity As Telerik.WinControls.UI.RadGridView
    Friend WithEvents Panel11 As Panel
    Friend WithEvents RadLabel16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents btnSaveGrauity As Telerik.WinControls.UI.RadButton
    Friend WithEvents txtAcknowForm39 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtArrearsAdvancePaid157 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel20 As Telerik.WinControls.UI.RadLabel

    ''' <summary>
    ''' A field declared with Dim at class level is Private, so it is visible only inside this
    ''' class, across all of its partial parts. LoadType starts as False.
    ''' </summary>
    Dim LoadType As Boolean
    ''' <summary>
    ''' dgvedit starts as Nothing, not an empty string, so any comparison or string call on it must
    ''' allow for that.
    ''' </summary>
    Dim dgvedit As String
    ''' <summary>
    ''' messagesList starts as Nothing and must be given a new List before anything is added to it.
    ''' Otherwise any Add or loop over it throws a NullReferenceException.
    ''' </summary>
    Dim messagesList As List(Of String)
    ''' <summary>
    ''' RecState starts at zero until code assigns it.
    ''' </summary>
    Dim RecState As Integer
#Region "Constructors"

#End Region

End Class

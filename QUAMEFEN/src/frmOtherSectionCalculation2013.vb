' Declares the controls and the per-instance state of a Telerik RadForm. Each control sits in a
' Friend WithEvents field, so handler methods of the class can bind to its events through Handles
' clauses, and the Private and Public fields keep values for the life of one form instance. The
' Imports of System.IO.File and System.IO.Directory name types, so their Shared members can be
' called without the class prefix.
Imports System.IO.File
Imports System.IO.Directory
Imports System.ComponentModel
Imports DataAccessLayer.basDataBaseTable
Imports DataAccessLayer.basDataBaseTable.BtdstranSaveDataTable
Imports GenricClass.GeneralMethods
Imports DataAccessLayer.basDataBaseTable.Bconstant
Imports DataAccessLayer.BdataBaseSqlCeClass
Imports Telerik.WinControls.UI
Imports GenricClass
Imports Newtonsoft.Json
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' In VB a WithEvents field acts as a property: assigning a new control to it detaches the
    ''' Handles-bound handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents lblMsg26Q194I194A As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblAmtPaymentA As Telerik.WinControls.UI.RadLabel
    Friend WithEvents chkLRSRemittance As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents TxtPaymentAmtA As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CommandBarRowElement2 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarRowElement3 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarRowElement4 As Telerik.WinControls.UI.CommandBarRowElement
    ''' <summary>
    ''' This is a standard Windows Forms CheckBox, not a RadCheckBox, so its state is read through
    ''' Checked and CheckedChanged rather than Telerik's ToggleState members.
    ''' </summary>
    Friend WithEvents chkBox194N3Preceeding As System.Windows.Forms.CheckBox
    Friend WithEvents LblAmtPaymentB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtPaymentAmtB As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox5 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBox4 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label37 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' RadioButton37 is a System.Windows.Forms control, not a Telerik one, so its state comes from
    ''' Checked rather than ToggleState.
    ''' </summary>
    Friend WithEvents RadioButton37 As System.Windows.Forms.RadioButton
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblTCSDropCap As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDateOfChallan As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblChallanDeposited As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDateOfChallan As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtChallanDeposited As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents chkWhetherLibleTDS As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblWhetherLiableTDS As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TaxCollectible206C As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents TaxDeductible206C As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents NonFiler206AB_CCA As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CommandBarRowElement5 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents btn194NApplicability As Telerik.WinControls.UI.RadButton
    Friend WithEvents CommandBarRowElement6 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents CommandBarRowElement7 As Telerik.WinControls.UI.CommandBarRowElement
    Friend WithEvents btnInfo As Telerik.WinControls.UI.RadButton
    Friend WithEvents IsNewRegime27Q As Telerik.WinControls.UI.RadCheckBox
    ''' <summary>
    ''' Like chkBox194N3Preceeding, this is a standard CheckBox whose state is read through Checked
    ''' and CheckedChanged.
    ''' </summary>
    Friend WithEvents threshLimit As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Nothing here initialises the Private fields, so when the form is created each String starts
    ''' as Nothing, each Double as 0 and each Boolean as False.
    ''' </summary>
    Private RegCap As String
    Private LoadType As Boolean
    Private ApplicableActualRate As Double
    Private validtranscheck As Boolean

    ''' <summary>
    ''' These amounts are binary Doubles, so sums may not be exact: 0.1 + 0.2 is not exactly 0.3,
    ''' which matters wherever they are compared for equality.
    ''' </summary>
    Private TdsAmount As Double
    Private BalAmount As Double
    Private TotTDSAmount As Double

    Private LoadType1 As Boolean

    Private iStrOrgType As String


    ''' <summary>
    ''' Any code holding the form instance can set these Public fields. Until they are assigned, the
    ''' Strings are Nothing and the Booleans False.
    ''' </summary>
    Public ChallanSerial As String
    Public TrnSectionCode As String


#Region "--User Delcared Variables--"

    Private ChallanAmountOnLoad As Double
    Private Bookentrygovt As Boolean
    ''' <summary>
    ''' At class level Dim declares a Private field, so Sectioncode is Private like its neighbours
    ''' and distinct from the Public TrnSectionCode.
    ''' </summary>
    Dim Sectioncode As String '-- 20-1-2010
#End Region
    ''' <summary>
    ''' Optioncode sits after #End Region, but regions affect only editor folding, not scope or
    ''' access.
    ''' </summary>
    Private Optioncode As String '-- 20-1-2010



End Class

' Declares the controls and form-level state of a Telerik RadForm, split as a partial class so its
' other parts share every field declared here. Controls are held in WithEvents fields, and the
' remaining fields hold flags, amounts and identifiers that keep the language defaults (False, 0,
' Nothing) until code assigns them.
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Designer-style component container; it stays Nothing until a container is created and
    ''' assigned to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods declared with Handles on these fields receive the controls' events,
    ''' and assigning a new control to a field moves those handlers from the old instance to the new
    ''' one.
    ''' </summary>
    Friend WithEvents TxtPaymentAmtB As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CheckBox5 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBox4 As Telerik.WinControls.UI.RadCheckBox
    ''' <summary>
    ''' These are standard WinForms RadioButtons, not Telerik ones. With the default AutoCheck,
    ''' buttons that share a parent container uncheck each other, so the container each one sits in
    ''' decides its group.
    ''' </summary>
    Friend WithEvents RadioButton37 As System.Windows.Forms.RadioButton
    Friend WithEvents Label37 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton38 As System.Windows.Forms.RadioButton
    Friend WithEvents Label38 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDateOfChallan As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtChallanDeposited As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDateOfChallan As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblChallanDeposited As Telerik.WinControls.UI.RadLabel
    Friend WithEvents chkWhetherLibleTDS As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblWhetherLiableTDS As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TaxCollectible206C As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents TaxDeductible206C As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents NonFiler206AB_CCA As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents btn194NApplicability As Telerik.WinControls.UI.RadButton
    Friend WithEvents IsNewRegime27Q As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label40 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton39 As System.Windows.Forms.RadioButton
    Friend WithEvents Label39 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label41 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton41 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton42 As System.Windows.Forms.RadioButton
    Friend WithEvents Label42 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' Unlike the RadCheckBox fields, this is a standard WinForms CheckBox, so its state and change
    ''' events follow the WinForms API.
    ''' </summary>
    Friend WithEvents threshLimit As System.Windows.Forms.CheckBox
    Friend WithEvents cmbOtherSectionCode26 As Telerik.WinControls.UI.RadDropDownList

    ''' <summary>
    ''' At class level, Dim declares Private fields, the same access as the fields marked Private
    ''' further down.
    ''' </summary>
    Dim FinY As Integer
    Dim formcode As String
    Dim ConMenu As System.Windows.Forms.ContextMenu
    Dim SEC As GenricClass.Section
    Dim LoadType As Boolean
    Private ApplicableActualRate As Double
    Private Fatcheditdata As Boolean

    Dim IsFormShown As Boolean
    Dim ChallanFormCheck As Boolean

    Private lblDeducteeCode As System.Windows.Forms.Label
    Private dttempDed As System.Data.DataTable
    ''' <summary>
    ''' Friend fields are visible to any code in the same assembly, so other forms can set these
    ''' values directly on an instance before or after it is shown.
    ''' </summary>
    Friend sFSelDDR As String
    Private iStrOrgTypeRevised As String
    Friend ChallanSerialRevised As String
    Friend FromTransactionRevised As Boolean
    Friend SaveandCloseRevised As Boolean
    Friend NewtransationRevised As Boolean
    Friend SectionFromEditRevised As Boolean
    Friend FromSearchDeducteeRevised As Boolean
    Friend TrnSectionCodeRevised As String

    Dim RecptType1 As String
    Dim RepientType As GenricClass.RecipientType


    Dim FirstTimeLoad As Boolean

    Private ssqlDed As String
    ''' <summary>
    ''' Public, so code outside the assembly can also read and set it; as an Integer it starts at 0.
    ''' </summary>
    Public NewEditCheck As Integer

    Private ObjTransactionRevised As ClsDLTransaction

    Private validtranscheck As Boolean
    Private SelectOptionFlag As Boolean
    Private SHECFlag As Boolean
    Private EcessFlag As Boolean
    Private CheckSectionLoad As Boolean

    Private SelectOption As String
    Private SelectOption1 As String
    Private SelectOption2 As String
    Private SelectOption3 As String


    ''' <summary>
    ''' These amounts start at 0 until assigned, so a calculation that reads them first works with
    ''' zero.
    ''' </summary>
    Private OtherSC As Double
    Private OtherEC As Double
    Private OtherSHEC As Double

    ''' <summary>
    ''' Both tooltips are Nothing until they are created, so any use must come after their
    ''' construction.
    ''' </summary>
    Private tooltip419a As System.Windows.Forms.ToolTip
    Private tooltip419b As System.Windows.Forms.ToolTip

    Private boolradiocheck As Boolean

    Dim ChallanAmountOnLoad As Double
    Dim TotAmount As Double
    Dim ChTDS As Double
    Dim ChSurcharge As Double
    Dim ChEduCess As Double
    Dim ChSHEC As Double
    Dim ChInterest As Double
    Dim ChOthers As Double
    Dim ChPenalty As Double
    Dim ChBSRCode As String
    Dim DateDeposit As String
    Dim ChallanNum As String
    Dim Bookentrygovt As Boolean
    Dim TranTot As Double
    Public IsTxtPaymentAmt As Boolean
    Dim serialstring As String
    Dim AmountChangeFromPayment As Boolean
    Dim Sectioncode As String
    Dim Optioncode As String
    Dim SaveandNext As Boolean

    Dim SaveSuccesfully As Boolean

    ''' <summary>
    ''' Public flags start as False, so callers that read them see False unless the form has set
    ''' them.
    ''' </summary>
    Public BtnPanelOkClick As Boolean


    Private I195Var As Integer
    Private TdsAmount As Double
    Private BalAmount As Double
    Private TotTDSAmount As Double

    '...Calculation EmpDataRefresh
    Private EmpDataRefreshFlag As Boolean

    Private LoadType1 As Boolean
    Dim monthcheck As Integer

    ''' <summary>
    ''' Nothing until constructed, like the two tooltips above.
    ''' </summary>
    Dim tooltipNR As System.Windows.Forms.ToolTip
    Public IsSectionApplicable As Boolean
    Public IsPanNotAvblApplied As Boolean
    Public IsResident As Boolean
End Class

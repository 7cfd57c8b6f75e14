' Declares the controls and private state fields of this partial Telerik form, which the
' validation and assignment routines in the class's other part read and set. SetAssingnobject
' copies the section dropdown's SelectedValue, the date pickers and the surcharge check boxes into
' ObjTransaction. validTrans then checks the amounts and rates already held on that object against
' each other and against a total of 100. SetSHecEcessFlag drives the rate text boxes declared
' here, zeroing, disabling or hiding them by form code, section text, recipient type and financial
' year. Because both parts share these fields, renaming or retyping a control here breaks
' references in the other part.
Imports DataAccessLayer
Imports System
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Math
Imports Telerik.WinControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the class attach through Handles clauses. Assigning a
    ''' different control to one of these fields moves those handlers to the new control and
    ''' detaches them from the old one. Friend makes each control reachable from any code in the
    ''' same assembly.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grpOtherRateTaxDeduction As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl31 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox12 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateTotalOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Lbl261 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl231 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl201 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl171 As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' From FinY 2009 on, SetSHecEcessFlag sets this box and TxtECessPres to 0 and disables them
    ''' unless the form code is 24Q or 27EQ or the section text is 393(2)-17 or 393(2)-2. Text is
    ''' assigned the number 0, which becomes the string "0".
    ''' </summary>
    Friend WithEvents TxtSHECPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtTDSPres As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' TxtSurPres and txtOtherRateSurchargeOth are always switched together. Both are zeroed and
    ''' disabled for form 24Q. From 2025, the same happens when the selected deductee's
    ''' PermanentEstablishment is "N", except for sections 394(1)-7.D(a) and 394(1)-8.D(a). For
    ''' non-domestic recipients on 393(2)-17, both are zeroed but left enabled.
    ''' </summary>
    Friend WithEvents TxtSurPres As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtECessPres As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' Disabled together with txtOtherRateECOth in the same branch, but only txtOtherRateECOth has
    ''' ReadOnly set, so this box's ReadOnly state is not changed by that routine.
    ''' </summary>
    Friend WithEvents txtOtherRateSHECOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateTDSOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateSurchargeOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateECOth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateSHECAct As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateTDSAct As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateSurchargeAct As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtOtherRateECAct As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Lbl7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PnlSurch201327Q As System.Windows.Forms.Panel
    ''' <summary>
    ''' SetAssingnobject and SetAssingnobject194N give ObjTransaction at most one True flag from
    ''' CheckBox2 and CheckBox3. Checking both boxes therefore stores the same flags as checking
    ''' CheckBox2 alone.
    ''' </summary>
    Friend WithEvents CheckBox3 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CheckBox2 As Telerik.WinControls.UI.RadCheckBox
    ''' <summary>
    ''' Copied into ObjTransaction.SurchargeCheck by SetAssingnobject. Several SetSHecEcessFlag
    ''' branches uncheck and hide this box, so if SetSHecEcessFlag runs first, those branches store
    ''' False.
    ''' </summary>
    Friend WithEvents chkSurchargeCheck As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblAmtPayment As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtPaymentAmt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblDesc As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOtherDescPayment As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Chkbookentry2 As Telerik.WinControls.UI.RadCheckBox
    ''' <summary>
    ''' A WinForms DateTimePicker always holds a date in Value, so reading Value alone cannot show
    ''' that no date was chosen.
    ''' </summary>
    Friend WithEvents DateTimePicker1 As WinFormsStandIn.DateTimePicker
    Friend WithEvents Lbl3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtTotalValueofPurchase As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GroupBox1 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents pnl193OptionSelect As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents tlsBtnPanelOk As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsBtnPanelClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlslblSectionNo As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tlslblSectionName As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' WinForms radio buttons uncheck each other only among siblings in the same parent container.
    ''' Moving a button to another panel or group box changes which buttons it is exclusive with.
    ''' </summary>
    Friend WithEvents RadioButton21 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton22 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton23 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton24 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton25 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton26 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton27 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton28 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton29 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton30 As System.Windows.Forms.RadioButton
    Friend WithEvents btnDecrease As Telerik.WinControls.UI.RadButton
    Friend WithEvents btnIncrease As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents Label31 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label30 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label29 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label28 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label27 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label26 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label25 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label24 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnCreateEmp As Telerik.WinControls.UI.RadButton
    Friend WithEvents Lbl1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' Two properties of this list are used for different things. SelectedValue is stored as
    ''' ObjTransaction.SectionCode, while Text is compared with section strings such as 393(2)-17
    ''' when the fields are enabled or disabled. A section whose display text differs from those
    ''' strings does not trigger the section-specific branches.
    ''' </summary>
    Friend WithEvents cmbOtherSectionCode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cmbOtherSectionCode26 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CboDeDeducteeName As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents btnOtherSelOption As Telerik.WinControls.UI.RadButton
    Friend WithEvents CboDeducteePAN As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' SelectedValue is turned into a string with CStr and matched against the DeducteeID column of
    ''' dttempDed to read PermanentEstablishment. If no row matches, the surcharge fields keep their
    ''' current state.
    ''' </summary>
    Friend WithEvents CboDeducteeCode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Lbl14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Lbl15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmbChlnSerial As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents GroupBox2 As Telerik.WinControls.UI.RadGroupBox
    Friend WithEvents txtChallan As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label36 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtDateDeposit As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label34 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtBSR As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtTDSDetails As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents txtOthers As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtInerest As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Panel11 As Panel
    Friend WithEvents RadTextBox1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txtUniqueIdForm121 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblUniqueIdForm121 As Telerik.WinControls.UI.RadLabel

    ''' <summary>
    ''' Dim at class level declares Private fields, so these are visible in every partial file of
    ''' this class but nowhere outside it.
    ''' </summary>
    Dim RegCap As String
    Dim LoadType As Boolean
    ''' <summary>
    ''' Rates and amounts here are binary Double values, so sums can drift; for example, 0.1 + 0.2
    ''' gives 0.30000000000000004. Compare such figures only after rounding them.
    ''' </summary>
    Dim ApplicableActualRate As Double
    Dim validtranscheck As Boolean
    Dim TdsAmount As Double
    Dim BalAmount As Double
    Dim TotTDSAmount As Double
    Dim LoadType1 As Boolean
    Dim iStrOrgType As String
    ''' <summary>
    ''' Unlike the Dim fields around them, ChallanSerial and TrnSectionCode are Public, so code
    ''' outside the form can set them, for example before the form is shown.
    ''' </summary>
    Public ChallanSerial As String
    Public TrnSectionCode As String
    Dim SaveDataBeforeClosingZaltarelBankUsers As Boolean
    Dim ChallanAmountOnLoad As Double
    Dim Bookentrygovt As Boolean
    Dim serialstring As String
    Dim Sectioncode As String
    Dim Optioncode As String
    Dim cmboChangesReflacted As Boolean

End Class

' Holds the form's shared state and the handlers for the resident-only 27EQ switch, the 194N
' preceding-years box, the recipient-type lookup, the attachments dialog, the 206C boxes and the
' non-filer flag. Each handler changes which rate and amount boxes are enabled or filled, then
' hands off to Budget201727EQChange, SetHideBtnOtherSelectOption, Budget201926Q194M194NChange or
' Calculate so the figures follow. Flags such as Fatcheditdata, IsFormShown and LoadType1 stop the
' handlers from overwriting values or showing notices while the form is being filled by code.
' Option Compare Text makes the form-code, section and remark comparisons case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports GenricClass

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' FinY and formcode copy the globals when the form instance is created. A later change to
    ''' gCurrentFinyear or gCurrentFormCode does not reach them.
    ''' </summary>
    Dim FinY As Integer = gCurrentFinyear
    Dim formcode As String = gCurrentFormCode
    Dim ConMenu As New ContextMenu
    Dim SEC As Section = New Section
    ''' <summary>
    ''' While True, the DateTimePicker2 handler returns at once, so dates set while filling the form
    ''' are not written into ObjTransaction.
    ''' </summary>
    Dim Fatcheditdata As Boolean = False
    ''' <summary>
    ''' While False, the 194N check box handler still switches which amount box is enabled but does
    ''' not zero the other one, so loaded amounts survive.
    ''' </summary>
    Private IsFormShown As Boolean = False
    Private ChallanFormCheck As Boolean = False
    Dim lblDeducteeCode As New Label

    Dim RecptType1 As String = ""
    Dim RepientType As New RecipientType
    Private FirstTimeLoad As Boolean = True
    Public NewEditCheck As Integer = 1
    Dim SelectOptionFlag As Boolean = False
    Private SHECFlag As Boolean = True
    Private EcessFlag As Boolean = True
    Private CheckSectionLoad As Boolean = False
    Dim SelectOption As String = "", SelectOption1 As String = "", SelectOption2 As String = "", SelectOption3 As String = ""
    Dim OtherSC As Double = 0
    Dim OtherEC As Double = 0
    Dim OtherSHEC As Double = 0
    Dim boolradiocheck As Boolean = False
    Dim I195Var As Integer = 1
    Dim EmpDataRefreshFlag As Boolean = True
    Private dttempDed As New DataTable
    Dim ssqlDed As String = String.Empty
    Dim gDeducteeType As Integer = 0
    Dim roundingPoints As Integer = 2
    Public FromTransaction As Boolean = False
    Public SaveandClose As Boolean = True
    Public Newtransation As Boolean = True
    Public SectionFromEdit As Boolean = False
    Public FromFDICalculation As Boolean = False
    Public StopshowingTooltip As Boolean = True
    Public IsToShowMessage As Boolean = True
    Public CmbSelectedText As String = ""

    ''' <summary>
    ''' Built at construction from the saved organisation and deductee ids and the current year. The
    ''' handlers here write the deduction date into it and read its ids for the attachments dialog.
    ''' </summary>
    Dim ObjTransaction As New ClsDLTransaction(My.Settings.gCurrentOrgID, My.Settings.G_DeducteeID, False, gCurrentFinyear)

    Private SaveDataBeforeClosingKhetiBankUsers As Boolean = False
    Dim tooltip419a As New ToolTip
    Dim tooltip419b As New ToolTip
    ''' <summary>
    ''' The help page is read from the startup folder. If the file is absent, the dialog still opens
    ''' and keeps whatever document it showed before.
    ''' </summary>
    Private Sub HLP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HLP2.Click
        Dialog1.TextBox1.Width = 601
        Dialog1.TextBox1.ScrollBars = ScrollBars.None
        If System.IO.File.Exists(Application.StartupPath & "\Help_eTDS_files\NatureofRemittance.htm") Then
            Dim str As String = System.IO.File.ReadAllText(Application.StartupPath & "\Help_eTDS_files\NatureofRemittance.htm")
            Dialog1.WebBrowser1.Width = Dialog1.Width
            Dialog1.WebBrowser1.DocumentText = str
        End If
        Dialog1.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Only 27EQ reacts. Unticking re-enables the four surcharge check boxes and the SHEC rate box.
    ''' From 2017 the rates are then re-derived from dTaxRateCheck; earlier years go through
    ''' SetHideBtnOtherSelectOption instead.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.ToggleStateChanged
        Select Case gCurrentFormCode
            Case "27EQ"
                If CheckBox1.Checked = True Then
                    RESIDENTONLY27EQ()
                Else
                    PnlSurch201327Q.Visible = True
                    CheckBox2.Enabled = True
                    CheckBox3.Enabled = True
                    CheckBox4.Enabled = True
                    CheckBox5.Enabled = True
                    txtOtherRateSHECOth.Enabled = True
                    txtOtherRateSHECOth.ReadOnly = False
                    If gCurrentFinyear > 2016 And gCurrentFormCode = "27EQ" Then
                        Budget201727EQChange(dTaxRateCheck)
                    Else
                        SetHideBtnOtherSelectOption("")
                    End If

                End If

        End Select
    End Sub
    ''' <summary>
    ''' Zeros the surcharge and cess rates and the cess amounts, then locks those boxes. From 2017
    ''' the four check boxes are disabled only while CheckBox1 is ticked on 27EQ. Before 2017 they
    ''' are always disabled.
    ''' </summary>
    Sub RESIDENTONLY27EQ()
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        txtOtherRateSurchargeOth.Text = 0
        txtOtherRateECOth.Text = 0
        txtOtherRateSHECOth.Text = 0

        txtOtherRateSurchargeOth.Enabled = False
        txtOtherRateSurchargeOth.ReadOnly = True
        txtOtherRateECOth.Enabled = False
        txtOtherRateECOth.ReadOnly = True
        txtOtherRateSHECOth.Enabled = False
        txtOtherRateSHECOth.ReadOnly = True
        If gCurrentFinyear > 2016 Then
            If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                CheckBox2.Enabled = False
                CheckBox3.Enabled = False
                CheckBox4.Enabled = False
                CheckBox5.Enabled = False
            End If

        Else
            CheckBox2.Enabled = False
            CheckBox3.Enabled = False
            CheckBox4.Enabled = False
            CheckBox5.Enabled = False
        End If

        TxtECessPres.Enabled = False
        TxtECessPres.ReadOnly = True
        TxtSHECPres.Enabled = False
        TxtSHECPres.ReadOnly = True
        txtOtherRateECAct.Text = 0
        txtOtherRateSHECAct.Text = 0
        Exit Sub
    End Sub

    ''' <summary>
    ''' Exactly one amount box stays enabled. Unticked enables B and zeros A; ticked enables A and
    ''' zeros B. The rate change runs before Calculate so the new amounts are taxed at the updated
    ''' rates.
    ''' </summary>
    Private Sub chkBox194N3Preceeding_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkBox194N3Preceeding.CheckedChanged
        If chkBox194N3Preceeding.Checked = False Then
            If IsFormShown = True Then
                TxtPaymentAmtA.Text = 0
            End If
            TxtPaymentAmtA.Enabled = False
            TxtPaymentAmtB.Enabled = True
        Else
            If IsFormShown = True Then
                TxtPaymentAmtB.Text = 0
            End If
            TxtPaymentAmtB.Enabled = False
            TxtPaymentAmtA.Enabled = True
        End If
        Budget201926Q194M194NChange()
        Calculate()
    End Sub


    Private Sub CheckBox3_CheckedChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles CheckBox3.ToggleStateChanged

    End Sub

    ''' <summary>
    ''' ORing WS_EX_COMPOSITED into the extended style makes Windows paint the form and its children
    ''' double-buffered, which reduces flicker when many controls move.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Dim i As Int32 = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        i = i Or NativeWinAPI.WS_EX_COMPOSITED
        Dim s As Int32 = NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, i)
        Dim menu As Telerik.WinControls.UI.RadItemsPopupControl = RadCommandBar1.CustomizeContextMenu
        AddHandler DirectCast(menu, Telerik.WinControls.UI.RadItemsPopupControl).DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Cancelling every DropDownOpening keeps the command bar's customise menu from opening.
    ''' </summary>
    Private Sub CustomizeContextMenu_DropDownOpening(sender As Object, e As CancelEventArgs)
        e.Cancel = True
    End Sub
    Private Sub DateTimePicker2_ValueChanged_1(sender As System.Object, e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        If Fatcheditdata = True Then Return
        ObjTransaction.DateTaxDeducted = DateTimePicker2.Value
        SetHideBtnOtherSelectOption("")
    End Sub

    Private tooltipNR As New System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Attachments need a stored transaction row, found by counting rows with this transaction id.
    ''' The quarter is the combo index plus one, so index 0 gives quarter 1.
    ''' </summary>
    Private Sub CommandBarButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CommandBarButton1.Click
        If Val(ClsDLDataManager.GetScalarValue("Select Count(*) from DeducteeTransactions2013 where Transactionid='" & ObjTransaction.TransactionID & "'")) = 0 Then
            ShowMessage("Please save the Annexure-I first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Dim obj As New FrmAttachFiles
        obj.TranType = 3
        obj.OrgID = ObjTransaction.Orgid
        obj.TranID = ObjTransaction.transactionid
        obj.iFrmCode = ObjTransaction.FormCode
        obj.iQtr = FrmTransactionParameter.TlsCmbQuarter.SelectedIndex + 1
        obj.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Sets RecptType1 from the deductee master's recpttype through RepientType.GetRecptType. The
    ''' lookup is keyed by CboDeducteeCode, not by the name combo. A DataRowView value, seen while
    ''' binding is still in progress, exits without a change. An empty value clears RecptType1. Any
    ''' exception is logged with a fixed message and swallowed, leaving RecptType1 as it was.
    ''' </summary>
    Private Sub ChkReciepent()
        Try

            If Not CboDeDeducteeName.SelectedValue.ToString = "System.Data.DataRowView" Then

                If Not CboDeDeducteeName.SelectedValue.ToString = "" Then
                    Dim recpttype As Int32 = ClsDLDataManager.GetScalarValue("select recpttype from deducteemaster where deducteeid = '" & CboDeducteeCode.SelectedValue & "'")
                    RecptType1 = RepientType.GetRecptType(Val(recpttype))
                Else
                    RecptType1 = ""
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        Catch ex As Exception
            Clslogger.LogInfo(" CboDeDeducteeName loading data frmOtherSectionCalculation2026")
        End Try
    End Sub
    ''' <summary>
    ''' These hold figures of the selected challan. ChallanNum and DateDeposit fill the 27EQ challan
    ''' row in UpdateChallanDetailsWithRemarks.
    ''' </summary>
    Dim TotAmount As Double = 0
    Dim ChTDS As Double = 0
    Dim ChSurcharge As Double = 0
    Dim ChEduCess As Double = 0
    Dim ChSHEC As Double = 0
    Dim ChInterest As Double = 0
    Dim ChOthers As Double = 0
    Dim ChPenalty As Double = 0

    Dim ChBSRCode As String = ""
    Dim DateDeposit As String = ""
    Dim ChallanNum As String = ""
    Dim TranTot As Double = 0
    Dim AmountChangeFromPayment As Boolean = False
    Dim SaveandNext As Boolean = False
    Private SaveSuccesfully As Boolean = False
    Private Sub chkWhetherLibleTDS_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkWhetherLibleTDS.ToggleStateChanged
    End Sub
    ''' <summary>
    ''' Shared by both 206C boxes; sender is the box that toggled. While LoadType1 is True nothing
    ''' happens. Unticking either box with section R selected shows a notice, resets the section to
    ''' its first item, and zeros the payment and purchase amounts.
    ''' </summary>
    Private Sub TaxDeductible206C_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles TaxDeductible206C.ToggleStateChanged, TaxCollectible206C.ToggleStateChanged
        If LoadType1 = False Then
            If sender.Checked = False And cmbOtherSectionCode.Text = "R" Then
                ShowMessage("This section is not applicable.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                cmbOtherSectionCode.SelectedIndex = 0
                TxtPaymentAmt.Text = 0
                TxtTotalValueofPurchase.Text = 0
            End If
        End If
    End Sub
    Private tl As Object = New ToolTip

#Region " Editing Familiar Transactions "
    Public BtnPanelOkClick As Boolean = False
    Dim monthcheck As Int32 = 0
    Public IsDateChanged As Boolean = True
    Public IsSectionApplicable As Boolean = True
    Public IsPanNotAvblApplied As Boolean = False
    Public IsResident As Boolean = False
    Public SecCode2026 As String = ""
    ''' <summary>
    ''' Re-runs the deductee-name selection handler so that values derived from the deductee are
    ''' worked out again for the new non-filer state.
    ''' </summary>
    Public Sub NonFiler206AB_CAA_Change()
        CboDeDeducteeName_SelectedIndexChanged(CboDeDeducteeName, New EventArgs())
    End Sub
    Private Sub NonFiler206AB_CCA_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles NonFiler206AB_CCA.ToggleStateChanged
        NonFiler206AB_CAA_Change()
        If NonFiler206AB_CCA.Checked = False Then
            Select Case gCurrentFormCode
                Case "26Q"
                    If CmbRemarks.Text = "U" Then
                        CmbRemarks.Text = ""
                        CmbRemarks.SelectedIndex = 0
                        CmbRemarks.SelectedValue = ""
                        CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
                    End If
                Case "27Q"
                    If CmbRemarks.Text = "J" Then
                        CmbRemarks.Text = ""
                        CmbRemarks.SelectedIndex = 0
                        CmbRemarks.SelectedValue = ""
                        CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
                    End If
                Case "27EQ"
                    If CmbRemarks.Text = "I" Then
                        CmbRemarks.Text = ""
                        CmbRemarks.SelectedIndex = 0
                        CmbRemarks.SelectedValue = ""
                        CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
                    End If
            End Select
        End If
    End Sub
#End Region

End Class

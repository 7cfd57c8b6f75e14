' Per-form state fields plus handlers for this form's checkboxes, toggles, date picker, help and
' attachment buttons, with string tests that ignore case because of Option Compare Text (so "27eq"
' matches "27EQ"). The flags IsFormShown, Fatcheditdata, IsDateChanged and LoadType1 gate the
' handlers, so values set while loading or editing don't trigger resets. Date changes are written
' into ObjTransactionRevised, and the attachment button reads its id, organisation and form code
' back. Toggle handlers adjust which inputs are enabled, then rerun follow-up routines such as
' Budget201926Q194M194NChange and Calculate, in that order.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.IO
Imports DataAccessLayer
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports Telerik.WinControls.Export
Imports Telerik.WinControls.UI.Export
Imports Newtonsoft.Json
Imports CrystalDecisions.ReportSource
Imports Microsoft.Office.Interop


Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Copied from the globals once, when the form instance is created; later changes to
    ''' gCurrentFinyear or gCurrentFormCode are not seen here.
    ''' </summary>
    Dim FinY As Integer = gCurrentFinyear
    Dim formcode As String = gCurrentFormCode
    Dim ConMenu As New ContextMenu
    Dim SEC As New GenricClass.Section
    Dim Fatcheditdata As Boolean = False
    Dim IsFormShown As Boolean = False
    Dim ChallanFormCheck As Boolean = False
    Dim lblDeducteeCode As New Label
    Dim RecptType1 As String = ""
    Dim RepientType As New GenricClass.RecipientType
    Dim FirstTimeLoad As Boolean = True
    Public NewEditCheck As Integer = 1 '1=form new 0=form in edit mode
    Dim SelectOptionFlag As Boolean = False 'false=CboTransactionType Changed True=<<Select>> option selected on CboTransactionType Changed   
    Dim SHECFlag As Boolean = True
    Dim EcessFlag As Boolean = True
    Dim CheckSectionLoad As Boolean = False
    Dim SelectOption As String = "" 'this is to handle load of the form and <<Select>> option is selected
    Dim SelectOption1 As String = "" 'this is to handle load of the form and <<Select>> option is selected
    Dim SelectOption2 As String = "" 'this is to handle load of the form and <<Select>> option is selected
    Dim SelectOption3 As String = "" 'this is to handle load of the form and <<Select>> option is selected
    Dim OtherSC As Double = 0.0
    Dim OtherEC As Double = 0.0
    Dim OtherSHEC As Double = 0.0
    Dim boolradiocheck As Boolean = False
    Dim I195Var As Integer = 1
    Dim EmpDataRefreshFlag As Boolean = True ''<<Select>> and Cancel Hide from Remarks
    Dim dttempDed As New DataTable
    Dim ssqlDed As String = String.Empty
    Dim gDeducteeType As Integer = 0
    Dim roundingPoints As Integer = 2
    Public FromTransactionRevised As Boolean = False
    Public SaveandCloseRevised As Boolean = True
    Public NewtransationRevised As Boolean = True
    Public SectionFromEditRevised As Boolean = False
    Public FromFDICalculationRevised As Boolean = False
    Public StopshowingTooltip As Boolean = True
    Public CmbSelectedText As String = ""
    ''' <summary>
    ''' Built at construction from the saved organisation and deductee ids and the current year; the
    ''' date handlers write into it and the attachment button reads transactionid, Orgid and
    ''' FormCode from it.
    ''' </summary>
    Private ObjTransactionRevised As ClsDLTransaction = New ClsDLTransaction(My.MySettings.Default.gCurrentOrgID, My.MySettings.Default.G_DeducteeID, True, gCurrentFinyear)
    Private SaveDataBeforeClosingCydaRaUsers As Boolean = False
    Dim tooltip419a As New ToolTip
    Dim tooltip419b As New ToolTip
    Dim TotAmount As Double = 0.0
    Dim ChTDS As Double = 0.0
    Dim ChSurcharge As Double = 0.0
    Dim ChEduCess As Double = 0.0
    Dim ChSHEC As Double = 0.0
    Dim ChInterest As Double = 0.0
    Dim ChOthers As Double = 0.0
    Dim ChPenalty As Double = 0.0
    Dim ChBSRCode As String = ""
    Dim DateDeposit As String = ""
    Dim ChallanNum As String = ""
    Dim TranTot As Double = 0.0
    Dim AmountChangeFromPayment As Boolean = False
    Dim SaveandNext As Boolean = False
    Dim SaveSuccesfully As Boolean = False
    Dim tl As Object = New ToolTip
    Public BtnPanelOkClick As Boolean = False
    Dim monthcheck As Integer = 0
    Public IsDateChanged As Boolean = True
    Public IsSectionApplicable As Boolean = True
    Public IsPanNotAvblApplied As Boolean = False
    Public IsResident As Boolean = False

    Private tooltipNR As New ToolTip
    Public SecCode2026 As String = ""

    ''' <summary>
    ''' Reading Me.Handle creates the window handle early so WS_EX_COMPOSITED can be OR-ed into the
    ''' existing extended style; composited painting double-buffers the form and its children to
    ''' reduce flicker.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Dim initialStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        initialStyle = initialStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, initialStyle)
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub
    ''' <summary>
    ''' Cancelling the event stops the command bar's customize menu from ever dropping down.
    ''' </summary>
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' The help page is loaded from the Help_eTDS_files folder under the startup path only if it
    ''' exists; the dialog is shown modally either way, without new browser content when the file is
    ''' missing.
    ''' </summary>
    Private Sub HLP2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HLP2.Click
        Dialog1.TextBox1.Width = 601
        Dialog1.TextBox1.ScrollBars = Windows.Forms.ScrollBars.None
        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Help_eTDS_files\NatureofRemittance.htm") Then
            Dim contents As String = System.IO.File.ReadAllText(System.Windows.Forms.Application.StartupPath & "\Help_eTDS_files\NatureofRemittance.htm")
            Dialog1.WebBrowser1.Width = Dialog1.Width
            Dialog1.WebBrowser1.DocumentText = contents
        End If
        Dialog1.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Acts only when the current form code is 27EQ. Checking runs RESIDENTONLY27EQ; unchecking
    ''' re-enables CheckBox2 to CheckBox5 and the SHEC field, then either applies the 2017 budget
    ''' rules or refreshes options.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.ToggleStateChanged
        Dim frm As String = gCurrentFormCode
        If frm = "27EQ" Then
            If CheckBox1.Checked Then
                RESIDENTONLY27EQ()
            Else
                PnlSurch201327Q.Visible = True
                CheckBox2.Enabled = True
                CheckBox3.Enabled = True
                CheckBox4.Enabled = True
                CheckBox5.Enabled = True
                txtOtherRateSHECOth.Enabled = True
                txtOtherRateSHECOth.ReadOnly = False
                ' For example, year 2017 goes to Budget201727EQChange with dTaxRateCheck, while
                ' 2016 or earlier only calls SetHideBtnOtherSelectOption with an empty string.
                If gCurrentFinyear > 2016 And gCurrentFormCode = "27EQ" Then
                    Budget201727EQChange(dTaxRateCheck)
                Else
                    SetHideBtnOtherSelectOption("")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Zeroes and locks the surcharge, education cess and SHEC rate fields and clears CheckBox2 and
    ''' CheckBox3; assigning the integer 0 to Text stores "0".
    ''' </summary>
    Sub RESIDENTONLY27EQ()
        CheckBox2.Checked = False : CheckBox3.Checked = False
        txtOtherRateSurchargeOth.Text = 0
        txtOtherRateECOth.Text = 0
        txtOtherRateSHECOth.Text = 0
        txtOtherRateSurchargeOth.Enabled = False : txtOtherRateSurchargeOth.ReadOnly = True
        txtOtherRateECOth.Enabled = False : txtOtherRateECOth.ReadOnly = True
        txtOtherRateSHECOth.Enabled = False : txtOtherRateSHECOth.ReadOnly = True

        ' For years after 2016 the four checkboxes are disabled only while CheckBox1 is checked on
        ' 27EQ; for 2016 or earlier they are always disabled here.
        If gCurrentFinyear > 2016 Then
            If CheckBox1.Checked And gCurrentFormCode = "27EQ" Then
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
        TxtECessPres.Enabled = False : TxtECessPres.ReadOnly = True
        TxtSHECPres.Enabled = False : TxtSHECPres.ReadOnly = True
        txtOtherRateECAct.Text = 0
        txtOtherRateSHECAct.Text = 0
    End Sub

    ''' <summary>
    ''' Keeps exactly one of TxtPaymentAmtA and TxtPaymentAmtB enabled; the disabled box is zeroed
    ''' only once IsFormShown is True, so values set during load are kept.
    ''' </summary>
    Private Sub chkBox194N3Preceeding_CheckedChanged(sender As Object, e As EventArgs) Handles chkBox194N3Preceeding.CheckedChanged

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

        ' The 194M/194N budget adjustment runs before Calculate, so the calculation sees the
        ' updated state.
        Budget201926Q194M194NChange()
        Calculate()

    End Sub
    Private Sub CheckBox3_CheckedChanged(sender As Object, args As StateChangedEventArgs) Handles CheckBox3.ToggleStateChanged

    End Sub

    ''' <summary>
    ''' Has no Handles clause; when attached, it skips the update while Fatcheditdata is True.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs)
        If Fatcheditdata = True Then
            Exit Sub
        End If
        ObjTransactionRevised.DateTaxDeducted = DateTimePicker2.Value
    End Sub

    ''' <summary>
    ''' Setting the public IsDateChanged to False lets code change DateTimePicker2.Value without
    ''' writing the date into ObjTransactionRevised or refreshing the select options.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged_1(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        If IsDateChanged = False Then Exit Sub

        ObjTransactionRevised.DateTaxDeducted = DateTimePicker2.Value
        SetHideBtnOtherSelectOption("")
    End Sub
    ''' <summary>
    ''' Attachments are allowed only after a row exists in DeducteeTransactionsRevised for this
    ''' transaction id; a count of 0 shows an error and returns. Apostrophes in the id are doubled
    ''' before being put into the SQL text.
    ''' </summary>
    Private Sub CommandBarButton1_Click(sender As Object, e As EventArgs) Handles CommandBarButton1.Click
        Dim CountDeducteeTran As Double = Val(ClsDLDataManager.GetScalarValue("Select Count(*) from DeducteeTransactionsRevised where Transactionid='" & Convert.ToString(ObjTransactionRevised.transactionid).Replace("'", "''") & "'"))
        If CountDeducteeTran = 0 Then
            ShowMessage("Please save the Annexure-I first.", Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Dim New_Frm_Attachment As New FrmAttachFiles
        New_Frm_Attachment.TranType = DataAccessLayer.ClsDLAttachFiles.enTranType.AnnexureI
        New_Frm_Attachment.OrgID = ObjTransactionRevised.Orgid
        New_Frm_Attachment.TranID = ObjTransactionRevised.transactionid
        New_Frm_Attachment.iFrmCode = ObjTransactionRevised.FormCode
        ' The quarter is one-based, so a SelectedIndex of 0 sends quarter 1.
        New_Frm_Attachment.iQtr = FrmTransactionParameter.TlsCmbQuarter.SelectedIndex + 1

        New_Frm_Attachment.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Sets RecptType1 from the recipient type in DeducteeMaster. It skips while the name combo's
    ''' value is still a DataRowView and clears RecptType1 when the value is empty. The lookup uses
    ''' CboDeducteeCode's value; any exception, such as SelectedValue being Nothing, is logged and
    ''' RecptType1 keeps its old value.
    ''' </summary>
    Private Sub ChkReciepent()
        Try
            If CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then
                If CboDeDeducteeName.SelectedValue.ToString <> "" Then
                    Dim recptType As Integer = ClsDLDataManager.GetScalarValue("select recpttype from DeducteeMaster where deducteeid = '" & Convert.ToString(CboDeducteeCode.SelectedValue).Replace("'", "''") & "'")
                    RecptType1 = RepientType.GetRecptType(CInt(Val(recptType)))
                Else
                    RecptType1 = ""
                End If
            End If
        Catch ex As Exception
            Clslogger.LogInfo(" CboDeDeducteeName loading data frmOtherSectionCalculation2026")
        End Try
    End Sub

    Private Sub chkWhetherLibleTDS_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkWhetherLibleTDS.ToggleStateChanged

    End Sub
    ''' <summary>
    ''' Shared by both 206C toggles and ignored while LoadType1 is True. sender is late-bound, so
    ''' Checked is resolved at run time. Unchecking either box while section "R" is chosen resets
    ''' the section to the first item and zeroes the payment and purchase amounts.
    ''' </summary>
    Private Sub TaxDeductible206C_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles TaxCollectible206C.ToggleStateChanged, TaxDeductible206C.ToggleStateChanged

        If LoadType1 = False Then
            If sender.Checked = False And cmbOtherSectionCode.Text = "R" Then
                ShowMessage("This section is not applicable.", Windows.Forms.MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                cmbOtherSectionCode.SelectedIndex = 0
                TxtPaymentAmt.Text = 0
                TxtTotalValueofPurchase.Text = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reruns the deductee name selection handler with empty event args, so deductee-driven values
    ''' are recomputed after the non-filer flag changes.
    ''' </summary>
    Sub NonFiler206AB_CAA_Change()
        CboDeDeducteeName_SelectedIndexChanged(CboDeDeducteeName, New EventArgs)
    End Sub

    Private Sub NonFiler206AB_CCA_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles NonFiler206AB_CCA.ToggleStateChanged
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

End Class

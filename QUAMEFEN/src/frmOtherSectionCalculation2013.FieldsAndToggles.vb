' Holds the state and toggle handlers for the other-section calculation form. Its fields capture
' the global financial year and form code, flags that stop handlers from acting during load or
' edit, and challan figures. When a checkbox changes, the handlers reset or lock related amount
' and rate boxes, then either rerun the deductee selection logic or call
' Budget201926Q194M194NChange and Calculate to refresh the figures. The constructor turns on
' composited painting and stops the command bar's customize menu from opening. Option Compare Text
' makes every string comparison here ignore case, so "27eq" matches "27EQ".
Option Compare Text
Imports System.Windows.Forms
Imports GenricClass
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Copy of the global financial year, taken when the form instance is built; RESIDENTONLY27EQ
    ''' reads gCurrentFinyear directly.
    ''' </summary>
    Private FinY As Integer = gCurrentFinyear
    Private formcode As String = gCurrentFormCode

    Dim ConMenu As New ContextMenu
    Dim SEC As New Section
    ''' <summary>
    ''' While True, DateTimePicker2_ValueChanged leaves ObjTransaction.DateTaxDeducted unchanged.
    ''' </summary>
    Dim Fatcheditdata As Boolean = False
    ''' <summary>
    ''' While False, the 194N toggle only switches which amount box is enabled and keeps any text
    ''' already loaded into the boxes.
    ''' </summary>
    Dim IsFormShown As Boolean = False
    Dim ChallanFormCheck As Boolean = False
    Dim lblDeducteeCode As New System.Windows.Forms.Label
    Dim RecptType1 As String = ""
    Dim RepientType As New RecipientType
    Dim FirstTimeLoad As Boolean = True
    Public NewEditCheck As Integer = 1
    Dim SelectOptionFlag As Boolean = False
    Dim SHECFlag As Boolean = True
    Dim EcessFlag As Boolean = True
    Dim CheckSectionLoad As Boolean = False

    Dim SelectOption As String = ""
    Dim SelectOption1 As String = ""
    Dim SelectOption2 As String = ""
    Dim SelectOption3 As String = ""
    Dim OtherSC As Double = 0.0
    Dim OtherEC As Double = 0.0
    Dim OtherSHEC As Double = 0.0
    Dim boolradiocheck As Boolean = False
    Dim I195Var As Integer = 1
    Dim EmpDataRefreshFlag As Boolean = True
    ''' <summary>
    ''' Clears CheckBox2 and CheckBox3, sets the "Oth" surcharge and cess rates to 0, and locks
    ''' those boxes and the present cess boxes. It also sets the "Act" cess rates to 0. Integer 0
    ''' assigned to Text is stored as the string "0".
    ''' </summary>
    Public Sub RESIDENTONLY27EQ()
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        Me.txtOtherRateSurchargeOth.Text = 0
        Me.txtOtherRateECOth.Text = 0
        Me.txtOtherRateSHECOth.Text = 0
        Me.txtOtherRateSurchargeOth.Enabled = False
        Me.txtOtherRateSurchargeOth.ReadOnly = True
        Me.txtOtherRateECOth.Enabled = False
        Me.txtOtherRateECOth.ReadOnly = True
        Me.txtOtherRateSHECOth.Enabled = False
        Me.txtOtherRateSHECOth.ReadOnly = True
        ' Up to 2016, checkboxes 2 to 5 are always disabled. After 2016 they are disabled only
        ' when CheckBox1 is checked and the form code is 27EQ. For example, year 2017 with
        ' CheckBox1 unchecked leaves their Enabled state as it was.
        If gCurrentFinyear > 2016 Then
            If CheckBox1.Checked And gCurrentFormCode = "27EQ" Then
                Me.CheckBox2.Enabled = False
                Me.CheckBox3.Enabled = False
                Me.CheckBox4.Enabled = False
                Me.CheckBox5.Enabled = False
            End If
        Else
            Me.CheckBox2.Enabled = False
            Me.CheckBox3.Enabled = False
            Me.CheckBox4.Enabled = False
            Me.CheckBox5.Enabled = False
        End If

        Me.TxtECessPres.Enabled = False
        Me.TxtECessPres.ReadOnly = True
        Me.TxtSHECPres.Enabled = False
        Me.TxtSHECPres.ReadOnly = True
        Me.txtOtherRateECAct.Text = 0
        Me.txtOtherRateSHECAct.Text = 0
    End Sub
    ''' <summary>
    ''' Keeps payment amounts A and B exclusive: the box that becomes disabled is zeroed (once the
    ''' form is shown) before the recalculation below, so Calculate never counts a stale value from
    ''' it.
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

        Budget201926Q194M194NChange()
        Calculate()
    End Sub
    Private Sub CheckBox3_CheckedChanged(sender As Object, args As StateChangedEventArgs) Handles CheckBox3.ToggleStateChanged
    End Sub
    Private Sub CheckBox2_CheckedChanged(sender As Object, args As StateChangedEventArgs) Handles CheckBox2.ToggleStateChanged


    End Sub
    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs)
        If Fatcheditdata = True Then Exit Sub

        ' Copies the picked date into the transaction unless edit data is being loaded.
        ObjTransaction.DateTaxDeducted = DateTimePicker2.Value
    End Sub

    ''' <summary>
    ''' Built from the saved organisation id, the deductee id and the current financial year.
    ''' </summary>
    Private ObjTransaction As New ClsDLTransaction(My.Settings.gCurrentOrgID, My.Settings.G_DeducteeID, False, gCurrentFinyear)
    Private dttempDed As New DataTable
    Private ssqlDed As String = String.Empty
    Private gDeducteeType As Integer = 0

    Dim roundingPoints As Integer = 2

    Public FromTransaction As Boolean = False
    Public SaveandClose As Boolean = True
    Public Newtransation As Boolean = True
    Public SectionFromEdit As Boolean = False
    Public StopshowingTooltip As Boolean = True
    Public IsToShowMessage As Boolean = True

    Public IsResident As Boolean = False
    Public Sub New()

        InitializeComponent()
        ' WS_EX_COMPOSITED makes Windows paint the form and its child controls double-buffered,
        ' which cuts flicker when many controls redraw together.
        Dim value As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        value = value Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, value)
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        ' Cancelling here means the command bar's customize menu never appears.
        e.Cancel = True
    End Sub
    Private Sub DateTimePicker2_ValueChanged_1(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged

        Call SetHideBtnOtherSelectOption("")
    End Sub

    Private Sub CommandBarButton1_Click(sender As Object, e As EventArgs) Handles CommandBarButton1.Click


        Dim x As Double
        ' Attachments need the transaction row to exist, so a count of 0 stops here; single quotes
        ' in the id are doubled to keep the SQL literal intact.
        x = Val(GetScalarValue("Select Count(*) from DeducteeTransactions2013 where Transactionid='" & Replace(Convert.ToString(Me.ObjTransaction.transactionid), "'", "''") & "'"))
        If x = 0 Then
            ShowMessage("Please save the Annexure-I first.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Dim m As New FrmAttachFiles
        m.TranType = 3
        m.OrgID = Me.ObjTransaction.Orgid
        m.TranID = Me.ObjTransaction.transactionid
        m.iFrmCode = Me.ObjTransaction.FormCode
        ' The quarter combo index starts at 0, so index 2 passes quarter 3.
        m.iQtr = FrmTransactionParameter.TlsCmbQuarter.SelectedIndex + 1
        m.ShowDialog(Me)
        ' Disposed after the modal dialog closes, because ShowDialog does not dispose the form
        ' itself.
        m.Dispose()
    End Sub
    Public FromFDICalculation As Boolean = False
    ''' <summary>
    ''' Sets RecptType1 from the selected deductee's recpttype. The lookup is skipped while the name
    ''' combo still reports a DataRowView, which means binding has not finished. An empty selection
    ''' clears RecptType1. Any exception, including a null SelectedValue, is only logged, and
    ''' RecptType1 keeps its previous value.
    ''' </summary>
    Private Sub ChkReciepent()
        Try
            If CboDeDeducteeName.SelectedValue.ToString <> "System.Data.DataRowView" Then
                If CboDeDeducteeName.SelectedValue.ToString <> "" Then
                    ' The query key comes from CboDeducteeCode, while the checks above read
                    ' CboDeDeducteeName.
                    Dim RecpType As Integer = GetScalarValue("select recpttype from deducteemaster where deducteeid = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "'")
                    RecptType1 = RepientType.GetRecptType(Val(RecpType))
                Else
                    RecptType1 = ""
                End If
            End If

        Catch ex As Exception
            Clslogger.LogInfo(" CboDeDeducteeName loading data frmOtherSectionCalculation2013")
        End Try

    End Sub

    Private Sub chkWhetherLibleTDS_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkWhetherLibleTDS.ToggleStateChanged

    End Sub

    ''' <summary>
    ''' Shared by both 206C toggles and ignored while LoadType1 is set. Unchecking either one while
    ''' section "R" is selected shows a message, moves the section back to index 0 and zeroes both
    ''' amounts. Checked is read through late binding on sender.
    ''' </summary>
    Private Sub TaxDeductible206C_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles TaxCollectible206C.ToggleStateChanged, TaxDeductible206C.ToggleStateChanged

        If LoadType1 = True Then Exit Sub
        If sender.Checked = False And cmbOtherSectionCode.Text = "R" Then


            ShowMessage("This section is not applicable.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            cmbOtherSectionCode.SelectedIndex = 0
            TxtPaymentAmt.Text = 0
            TxtTotalValueofPurchase.Text = 0
            Exit Sub


        End If
    End Sub

    Public Sub NonFiler206AB_CAA_Change()
        ' Runs the deductee selection handler again so that settings depending on non-filer status
        ' are applied once more.
        CboDeDeducteeName_SelectedIndexChanged(CboDeDeducteeName, New System.EventArgs())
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

    Dim SaveDataBeforeClosingZaltarelBankUsers As Boolean = False

    Dim tooltip419a As New ToolTip
    Dim tooltip419b As New ToolTip

    ''' <summary>
    ''' Challan totals kept as separate parts (TDS, surcharge, cess, interest, others, penalty)
    ''' along with BSR code, deposit date and challan number.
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
    Dim SaveSuccesfully As Boolean = False

    Dim tl = New ToolTip
    Public BtnPanelOkClick As Boolean = False
    Dim monthcheck As Integer = 0
    Public IsPanNotAvblApplied As Boolean = False
    Dim tooltipNR As New ToolTip


End Class

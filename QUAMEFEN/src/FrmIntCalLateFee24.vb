' Computes a late-filing fee from two dates and a tax amount. New seeds the due date from the
' current form code and quarter and sets the deduction date to today. Any change to either date or
' to the tax amount reruns CalculateValue, which keeps the fee in DInt. Get Amount then copies
' DInt into the caller form named by sfrmObj. The shared date strings keep the chosen dates, and
' Load puts them back into the pickers.
Option Compare Text
Imports Telerik.WinControls.UI
Public Class FrmIntCalLateFee24


    Friend sfrmObj As String
    ''' <summary>
    ''' Holds the last fee from CalculateValue. It is read only when Get Amount is pressed.
    ''' </summary>
    Dim DInt As Double = 0
    Friend sMoth As Integer
    Public Shared dtduedtOfPymt, dtduedtOfDedu As String
    Private Sub FrmIntCalLateFee24_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' Load runs after New, so these saved dates replace the defaults New set.
        duedtOfPymt.Value = dtduedtOfPymt
        duedtOfDedu.Value = dtduedtOfDedu
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnGetamount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetamount.Click

        ' An unmatched sfrmObj writes to no form; DInt is only zeroed before closing.
        Select Case sfrmObj
            Case "FrmTaxDepositTrial"
                FrmTaxDepositTrial.txtFeeDep.Text = DInt
            Case "FrmTaxDepositTrial2026"
                FrmTaxDepositTrial2026.txtDTfees.Text = DInt
            Case "FrmTaxDepositTrial2013"
                FrmTaxDepositTrial2013.txtDTfees.Text = DInt
            Case "FrmCreateChallan"
                FrmCreateChallan.txtFeeDep.Text = DInt
            Case "FrmTaxDepositTrial2013Revised"
                FrmTaxDepositTrial2013Revised.txtDTfees.Text = DInt
            Case Else
                DInt = 0
        End Select
        Me.Close()
        Me.Dispose()

    End Sub

    Public Sub New()

        InitializeComponent()

        ' Double Buffring
        Dim style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        style = (style Or NativeWinAPI.WS_EX_COMPOSITED)
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, style)

        ' For 27EQ the due date is the 15th, otherwise the 31st. Quarters 3 and 4 fall in the next
        ' year, because + binds tighter than &; for Finyear 2024, quarter 3 gives 31/01/2025.
        If gCurrentFormCode <> "27EQ" Then
            If gCurrentQuarter = 1 Then
                duedtOfPymt.Value = "31/07/" & gCurrentFinyear
            ElseIf gCurrentQuarter = 2 Then
                duedtOfPymt.Value = "31/10/" & gCurrentFinyear
            ElseIf gCurrentQuarter = 3 Then
                duedtOfPymt.Value = "31/01/" & gCurrentFinyear + 1
            ElseIf gCurrentQuarter = 4 Then
                duedtOfPymt.Value = "31/05/" & gCurrentFinyear + 1
            End If
        Else
            If gCurrentQuarter = 1 Then
                duedtOfPymt.Value = "15/07/" & gCurrentFinyear
            ElseIf gCurrentQuarter = 2 Then
                duedtOfPymt.Value = "15/10/" & gCurrentFinyear
            ElseIf gCurrentQuarter = 3 Then
                duedtOfPymt.Value = "15/01/" & gCurrentFinyear + 1
            ElseIf gCurrentQuarter = 4 Then
                duedtOfPymt.Value = "15/05/" & gCurrentFinyear + 1
            End If

        End If
        duedtOfDedu.Value = Date.Now
    End Sub

    Private Sub duedtOfPymt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles duedtOfPymt.ValueChanged
        dtduedtOfPymt = duedtOfPymt.Value
        Call CalculateValue()
    End Sub
    Private Sub duedtOfDedu_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles duedtOfDedu.ValueChanged
        dtduedtOfDedu = duedtOfDedu.Value
        Call CalculateValue()
    End Sub

    Private Sub txtTaxAmt_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTaxAmt.TextChanged
        Call CalculateValue()
    End Sub


    Public Sub CalculateValue()
        ' Times are dropped so only whole days count. Due 31/07 and deducted 05/08 gives 5 days. A
        ' deduction before the due date gives a negative count, which is clamped to 0.
        Dim NoOfDays As Integer = DateDiff(DateInterval.DayOfYear, CDate(duedtOfPymt.Value.ToShortDateString), CDate(duedtOfDedu.Value.ToShortDateString))
        If NoOfDays < 0 Then
            NoOfDays = 0
        End If
        txtNoOfTDS.Text = IIf(NoOfDays = 0, 0, NoOfDays)

        ' The fee is 200 per day, capped at the tax amount: 5 days and a tax of 700 gives
        ' min(1000, 700) = 700. Val reads a blank tax amount as 0, which makes the fee 0.
        txtTotalTDS.Text = Math.Min((Val(txtNoOfTDS.Text) * 200), Val(txtTaxAmt.Text))
        DInt = Val(txtTotalTDS.Text)


    End Sub

End Class

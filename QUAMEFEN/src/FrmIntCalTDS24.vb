' Calculates interest on late tax deduction and late deposit from four dates and a tax amount,
' then hands the total to the calling form named in sfrmObj. Each date or amount change saves the
' date in a shared field and reruns CalculateValue, which refills every result box and DInt. Load
' restores the dates from the shared fields, so a reopened form shows the last dates used.
Option Compare Text
Public Class FrmIntCalTDS24
    Friend sfrmObj As String
    ''' <summary>
    ''' Last computed total interest, copied to the caller by btnGetamount_Click.
    ''' </summary>
    Dim DInt As Double = 0
    Friend sMoth As Integer

    Private Sub FrmIntCalTDS24_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ChangeBackGroundImage(Me)
        ' Each assignment raises that picker's ValueChanged handler. Setting the deduction date
        ' moves the due deposit date to the 7th, but the next line then replaces it with the saved
        ' deposit date.
        duedtOfPymt.Value = dtduedtOfPymt
        duedtOfDedu.Value = dtduedtOfDedu
        duedtOfDepo.Value = dtduedtOfDepo
        actdtOfDepo.Value = dtactdtOfDepo
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub btnGetamount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetamount.Click
        ' The caller must set sfrmObj before showing the form. Option Compare Text makes these
        ' matches ignore case.
        Select Case sfrmObj
            Case "FrmTaxDepositTrial"
                FrmTaxDepositTrial.txtDtInterest.Text = DInt
            Case "FrmTaxDepositTrial2026"
                FrmTaxDepositTrial2026.txtDtInterest.Text = DInt
            Case "FrmTaxDepositTrial2013"
                FrmTaxDepositTrial2013.txtDtInterest.Text = DInt
            Case "FrmCreateChallan"
                FrmCreateChallan.txtDtInterest.Text = DInt
            Case "FrmTaxDepositTrial2013Revised"
                FrmTaxDepositTrial2013Revised.txtDtInterest.Text = DInt
            Case Else
                DInt = 0
        End Select
        Me.Close()
        Me.Dispose()
    End Sub
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Adds WS_EX_COMPOSITED so the window and its child controls paint double-buffered.
        Dim ex As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ex = ex Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, ex)
        ' Add any initialization after the InitializeComponent() call.
        duedtOfPymt.Value = Date.Now
        duedtOfDedu.Value = Date.Now
        duedtOfDepo.Value = Date.Now
        actdtOfDepo.Value = Date.Now
    End Sub
    Public Shared dtduedtOfPymt As String
    Public Shared dtduedtOfDedu As String
    Public Shared dtduedtOfDepo As String
    Public Shared dtactdtOfDepo As String
    Private Sub duedtOfPymt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles duedtOfPymt.ValueChanged
        dtduedtOfPymt = duedtOfPymt.Value
        CalculateValue()
    End Sub
    Private Sub duedtOfDedu_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles duedtOfDedu.ValueChanged
        dtduedtOfDedu = duedtOfDedu.Value
        ' Sets the due deposit date to the 7th of the month after deduction, rolling December into
        ' January of the next year. The date is built from its year, month and day parts. Setting
        ' it raises duedtOfDepo_ValueChanged.
        duedtOfDepo.Value = New Date(duedtOfDedu.Value.AddMonths(1).Year, duedtOfDedu.Value.AddMonths(1).Month, 7)
        CalculateValue()
    End Sub
    Private Sub duedtOfDepo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles duedtOfDepo.ValueChanged
        dtduedtOfDepo = duedtOfDepo.Value
        CalculateValue()
    End Sub
    Private Sub actdtOfDepo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles actdtOfDepo.ValueChanged
        dtactdtOfDepo = actdtOfDepo.Value
        CalculateValue()
    End Sub
    Private Sub txtTaxAmt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxAmt.TextChanged
        CalculateValue()
    End Sub
    Sub CalculateValue()
        ' The short-date round trip drops the time of day, so DateDiff counts whole calendar days.
        Dim D1 As Date = CDate(duedtOfDedu.Value.ToShortDateString)
        Dim D2 As Date = CDate(actdtOfDepo.Value.ToShortDateString)
        Dim Dif As Integer = DateDiff(DateInterval.Day, D1, D2)
        ' Any part of a 30-day block counts as a month. For example, 10 Jan to 15 Mar is 64 days,
        ' which gives Ceiling(2.13) = 3.
        Dif = Math.Ceiling(Dif / 30)
        ' No deposit months are charged when the actual deposit falls on or before the due deposit
        ' date.
        Dif = IIf(CDate(actdtOfDepo.Value.ToShortDateString) <= CDate(duedtOfDepo.Value.ToShortDateString), 0, Dif)
        If Dif < 0 Then Dif = 0
        txtNoOfTDS.Text = Dif

        ' Counts months from the payment due date to the deduction date, using the same 30-day
        ' rounding.
        Dif = DateDiff(DateInterval.Day, CDate(duedtOfPymt.Value.ToShortDateString), CDate(duedtOfDedu.Value.ToShortDateString))
        Dif = Math.Ceiling(Dif / 30)
        If Dif < 0 Then Dif = 0
        txtDeduTax.Text = IIf(Val(txtNoOfTDS.Text) < 0, 0, Val(Dif))

        ' Charges 1% per month for late deduction and 1.5% per month for late deposit. For
        ' example, 10000 over 3 late months gives 450.
        txtTDSdeduction.Text = Val(txtTaxAmt.Text) * Val(txtDeduTax.Text) * 0.01
        txtTDSdedeposit.Text = Math.Round(Val(txtTaxAmt.Text) * Val(txtNoOfTDS.Text) * 0.015, 0)
        txtTotalTDS.Text = Math.Round(Val(txtTDSdeduction.Text) + Val(txtTDSdedeposit.Text), 0)

        ' DInt is read back from the rounded total text.
        DInt = Val(txtTotalTDS.Text)
    End Sub

End Class

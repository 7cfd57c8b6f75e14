' Computes interest for delay in collecting TCS and for late deposit, using four date pickers and
' a tax amount, and hands the total back to the form that opened it. Each picker copies its value
' into a Shared string field, so the next instance's constructor and Load restore the last chosen
' dates. Every picker change, and every edit of the amount or the deposited-months box, runs
' CaclulateWithDate, which picks the pre- or post-April-2025 rule by the deposit due date.
' IsFormLoaded gates these handlers until Load finishes and while a calculation writes its own
' text boxes; DInt keeps the last total for the Get Amount button.
Option Compare Text
Public Class FrmIntCalTCS24
    ''' <summary>
    ''' Read only in btnGetamount_Click, where Option Compare Text makes the match against form
    ''' names case-insensitive.
    ''' </summary>
    Friend sfrmObj As String
    Private Sub FrmIntCalTCS24_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)

        ' Setting duedtOfDedu can fire its handler, which moves duedtOfDepo and dtduedtOfDepo
        ' before the deposit due date below is applied.
        duedtOfPymt.Value = dtduedtOfPymt
        duedtOfDedu.Value = dtduedtOfDedu
        ' With nothing remembered, the picker's current value is kept so the assignment below has
        ' a date to apply.
        If IsNothing(dtduedtOfDepo) = True Then
            dtduedtOfDepo = duedtOfDepo.Value
        End If

        duedtOfDepo.Value = dtduedtOfDepo

        actdtOfDepo.Value = dtactdtOfDepo
        ' Set last, so the assignments above only record dates; no calculation runs until the next
        ' change.
        IsFormLoaded = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnGetamount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetamount.Click
        ' Writes the interest into the caller's txtDtInterest through that form's default
        ' instance.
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
                ' For an unknown caller nothing is written and the stored interest is discarded.
                DInt = 0
        End Select
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Last computed interest, written by CalculateValue and CalculateValueNew.
    ''' </summary>
    Dim DInt As Double = 0
    Friend sMoth As Integer
    Public Sub New()
        ' Saved before the pickers are set to today below, because those assignments fire the
        ' ValueChanged handlers and overwrite the Shared fields. Each saved value is put back
        ' afterwards unless it was Nothing.
        Dim sPymt As String = dtduedtOfPymt
        Dim sDedu As String = dtduedtOfDedu
        Dim sDepo As String = dtduedtOfDepo
        Dim sAct As String = dtactdtOfDepo

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' WS_EX_COMPOSITED makes Windows paint the form and its children double-buffered, which
        ' limits flicker when CaclulateWithDate moves controls.
        Dim style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        style = style Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, style)
        ' Add any initialization after the InitializeComponent() call.
        duedtOfPymt.Value = Date.Now
        duedtOfDedu.Value = Date.Now
        duedtOfDepo.Value = Date.Now
        actdtOfDepo.Value = Date.Now
        If sPymt IsNot Nothing Then dtduedtOfPymt = sPymt
        If sDedu IsNot Nothing Then dtduedtOfDedu = sDedu
        If sDepo IsNot Nothing Then dtduedtOfDepo = sDepo
        If sAct IsNot Nothing Then dtactdtOfDepo = sAct

    End Sub
    Public Shared dtduedtOfPymt As String
    Private Sub duedtOfPymt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles duedtOfPymt.ValueChanged
        ' Stored as a culture-formatted string; the constructor and Load turn it back into a Date.
        dtduedtOfPymt = duedtOfPymt.Value
        CaclulateWithDate()
    End Sub
    Public Shared dtduedtOfDedu As String
    Private Sub duedtOfDedu_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles duedtOfDedu.ValueChanged
        dtduedtOfDedu = duedtOfDedu.Value
        ' Deposit due becomes the 7th of the following month, so 20-May-2025 gives 7-Jun-2025.
        ' This fires duedtOfDepo_ValueChanged, so the calculation runs for that change and again
        ' on the next line.
        duedtOfDepo.Value = New Date(duedtOfDedu.Value.Year, duedtOfDedu.Value.Month, 7).AddMonths(1)
        CaclulateWithDate()
    End Sub
    Public Shared dtduedtOfDepo As String
    Private Sub duedtOfDepo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles duedtOfDepo.ValueChanged
        dtduedtOfDepo = duedtOfDepo.Value
        CaclulateWithDate()
    End Sub
    Public Sub CaclulateWithDate()
        If IsFormLoaded = False Then
            Exit Sub
        End If
        Try
            ' When the text was not already 0, this fires txtNoOfTDSdeposited_TextChanged, which
            ' re-enters this method once. The nested run writes the same 0, so no further event
            ' follows.
            txtNoOfTDS.Text = 0
            txtNoOfTDSdeposited.Text = 0
            ' Before 1-April-2025 (and after 1-Jan-1990) the old rule applies, and from that date
            ' on the new one. Earlier dates only reset the counts. The ToShortDateString and CDate
            ' round trip drops the time of day.
            If DateTime.Compare(CDate(duedtOfDepo.Value.ToShortDateString), CDate("1-April-2025")) < 0 And DateTime.Compare(CDate(duedtOfDepo.Value.ToShortDateString), CDate("1-Jan-1990")) > 0 Then
                RadLabel3.Text = "No. of month or part of month for delay in collecting TCS"
                RadLabel3.Location = New System.Drawing.Point(15, 195)
                txtNoOfTDS.Location = New System.Drawing.Point(332, 195)
                RadLabel4.Show()
                txtNoOfTDSdeposited.Show()
                RadLabel4.Location = New System.Drawing.Point(15, 167)
                txtNoOfTDSdeposited.Location = New System.Drawing.Point(332, 167)

                RadLabel7.Text = "Total Interest on default of deposit"
                RadLabel7.Location = New System.Drawing.Point(15, 224)
                txtTotalTDS.Location = New System.Drawing.Point(332, 224)
                btnGetamount.Location = New System.Drawing.Point(287, 255)
                btnClose.Location = New System.Drawing.Point(364, 255)
                ' Lets the moved controls repaint before the calculation runs.
                Application.DoEvents()
                CalculateValue()

            ElseIf DateTime.Compare(CDate(duedtOfDepo.Value.ToShortDateString), CDate("1-April-2025")) >= 0 Then

                RadLabel3.Text = "No. of month or part of month for delay in collecting TCS"

                RadLabel3.Location = New System.Drawing.Point(15, 195)
                txtNoOfTDS.Location = New System.Drawing.Point(332, 195)
                RadLabel4.Show()
                txtNoOfTDSdeposited.Show()
                RadLabel4.Location = New System.Drawing.Point(15, 167)
                txtNoOfTDSdeposited.Location = New System.Drawing.Point(332, 167)
                RadLabel7.Text = "Total Interest on default of deposit"
                RadLabel7.Location = New System.Drawing.Point(15, 224)
                txtTotalTDS.Location = New System.Drawing.Point(332, 224)

                btnGetamount.Location = New System.Drawing.Point(287, 255)
                btnClose.Location = New System.Drawing.Point(364, 255)
                Application.DoEvents()
                CalculateValueNew()
            End If

        Catch ex As Exception

        End Try

    End Sub
    Public Shared dtactdtOfDepo As String
    Private Sub actdtOfDepo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles actdtOfDepo.ValueChanged
        dtactdtOfDepo = actdtOfDepo.Value
        CaclulateWithDate()
    End Sub
    Public Shared valF1 As String
    Public Shared valF2 As String
    Public IsFormLoaded As Boolean = False
    ''' <summary>
    ''' Val reads the amount, so non-numeric text counts as 0.
    ''' </summary>
    Private Sub txtTaxAmt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTaxAmt.TextChanged
        CaclulateWithDate()
    End Sub
    ''' <summary>
    ''' Charges 1% per month of delay from payment due to actual deposit, counting each started
    ''' 30-day block as a month.
    ''' </summary>
    Public Sub CalculateValue()
        If IsFormLoaded = False Then
            Exit Sub
        End If
        Try
            ' Clearing the flag makes TextChanged handlers return at once while this method writes
            ' text boxes.
            IsFormLoaded = False
            ' DayOfYear in DateDiff counts whole days, like DateInterval.Day.
            Dim st As Integer = DateDiff(DateInterval.DayOfYear, CDate(duedtOfPymt.Value.ToShortDateString), CDate(actdtOfDepo.Value.ToShortDateString))

            ' 45 days gives Ceiling(1.5) = 2 months, so an amount of 10000 yields 200.
            st = Math.Ceiling(st / 30)
            If st < 0 Then
                st = 0
            End If
            Dim std As Integer = DateDiff(DateInterval.DayOfYear, CDate(duedtOfPymt.Value.ToShortDateString), CDate(duedtOfDedu.Value.ToShortDateString))

            If std < 0 Then
                std = 0
            End If

            Dim stt As Integer = DateDiff(DateInterval.DayOfYear, CDate(duedtOfDepo.Value.ToShortDateString), CDate(actdtOfDepo.Value.ToShortDateString))
            If stt < 0 Then
                stt = 0
            End If
            ' No interest unless the deduction due date falls after payment due, or the actual
            ' deposit after deposit due.
            txtNoOfTDS.Text = IIf(std = 0 And stt = 0, 0, st)
            txtTotalTDS.Text = Math.Round(Val(txtTaxAmt.Text) * Val(txtNoOfTDS.Text) * 0.01)
            DInt = Val(txtTotalTDS.Text)
            IsFormLoaded = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Charges 1.5% per month of late deposit and 1% per month of collection delay, counting
    ''' calendar month boundaries crossed.
    ''' </summary>
    Sub CalculateValueNew()
        If IsFormLoaded = False Then
            Exit Sub
        End If
        Try
            Dim dte1 As Long = 0
            Dim dte2 As Long = 0
            IsFormLoaded = False
            If DateTime.Compare(CDate(duedtOfDepo.Value.ToShortDateString), CDate("1-April-2025")) >= 0 Then
                Dim d1 As Integer = 0
                Dim d2 As Integer = 0
                ' Deduction due on or before 1 April 2025 with deposit on or after it. When the
                ' deduction due date is exactly 1 April, this branch wins over the next.
                If (DateTime.Compare(CDate(actdtOfDepo.Value.ToShortDateString), CDate("1-April-2025")) >= 0 And DateTime.Compare(CDate(duedtOfDedu.Value.ToShortDateString), CDate("1-April-2025")) <= 0) Then

                    If DateTime.Compare(CDate(actdtOfDepo.Value.ToShortDateString), CDate(duedtOfDepo.Value.ToShortDateString)) > 0 Then
                        ' DateDiff by month counts calendar month boundaries crossed, so 31 March
                        ' to 7 May gives 2. d1 is charged at 1.5% and d2 at 1%.
                        d1 = DateDiff(DateInterval.Month, CDate("31-March-2025"), CDate(actdtOfDepo.Value.ToShortDateString))
                        d2 = DateDiff(DateInterval.Month, CDate(duedtOfPymt.Value.ToShortDateString), CDate(duedtOfDedu.Value.ToShortDateString))
                        If d1 < 0 Then
                            d1 = 0
                        End If
                        If d2 < 0 Then
                            d2 = 0
                        End If
                        txtNoOfTDSdeposited.Text = d1 + d2
                    ElseIf DateTime.Compare(CDate(duedtOfDepo.Value.ToShortDateString), CDate(actdtOfDepo.Value.ToShortDateString)) <= 0 Then
                        txtNoOfTDSdeposited.Text = 0
                        If Val(txtNoOfTDSdeposited.Text) < 0 Then
                            txtNoOfTDSdeposited.Text = 0
                        End If
                    End If
                    ' With 10000, d1 = 2 and d2 = 1, the total is 300 + 100 = 400.
                    dte1 = Math.Round(Val(txtTaxAmt.Text) * d1 * 0.015)

                    dte2 = Math.Round(Val(txtTaxAmt.Text) * d2 * 0.01)
                    txtTotalTDS.Text = Val(dte1) + Val(dte2)

                ElseIf DateTime.Compare(CDate(actdtOfDepo.Value.ToShortDateString), CDate("1-April-2025")) >= 0 And DateTime.Compare(CDate(duedtOfDedu.Value.ToShortDateString), CDate("1-April-2025")) >= 0 Then

                    If DateTime.Compare(CDate(actdtOfDepo.Value.ToShortDateString), CDate(duedtOfDepo.Value.ToShortDateString)) > 0 Then
                        txtNoOfTDSdeposited.Text = DateDiff(DateInterval.Month, CDate(duedtOfDepo.Value.ToShortDateString), CDate(actdtOfDepo.Value.ToShortDateString))
                        If Val(txtNoOfTDSdeposited.Text) < 0 Then
                            txtNoOfTDSdeposited.Text = 0
                        End If
                    ElseIf DateTime.Compare(CDate(duedtOfDepo.Value.ToShortDateString), CDate(actdtOfDepo.Value.ToShortDateString)) <= 0 Then
                        txtNoOfTDSdeposited.Text = 0
                    End If


                    dte1 = Math.Round(Val(txtTaxAmt.Text) * Val(txtNoOfTDSdeposited.Text) * 0.015)

                    ' Collection delay runs from payment due to deduction due and is charged at
                    ' 1%.
                    txtNoOfTDS.Text = DateDiff(DateInterval.Month, CDate(duedtOfPymt.Value.ToShortDateString), CDate(duedtOfDedu.Value.ToShortDateString))
                    If Val(txtNoOfTDS.Text) < 0 Then
                        txtNoOfTDS.Text = 0
                    End If
                    dte2 = Math.Round(Val(txtTaxAmt.Text) * Val(txtNoOfTDS.Text) * 0.01)

                    txtTotalTDS.Text = Val(dte1) + Val(dte2)

                End If
                ' If the actual deposit is before 1 April 2025, neither branch above runs, and
                ' DInt takes whatever txtTotalTDS already shows.
                DInt = Val(txtTotalTDS.Text)
            Else
                txtNoOfTDS.Text = 0
                ' IsFormLoaded was cleared above, so CalculateValue returns at once here.
                CalculateValue()
            End If
            IsFormLoaded = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' During a calculation the cleared IsFormLoaded makes this return without recalculating.
    ''' </summary>
    Private Sub txtNoOfTDSdeposited_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoOfTDSdeposited.TextChanged
        CaclulateWithDate()
    End Sub
End Class

' Computes interest on a tax amount from a deduction date to a deposit date and hands the result
' back to the form that opened this dialog. The caller sets sfrmObj to its own form name and sMoth
' before showing it. btnCalc checks both dates and asks the data layer for the interest, passing
' the current quarter and financial year, and keeps the result in DInt. btnGetamount then writes
' DInt into the caller's txtDtInterest box, chosen by sfrmObj, and closes.
Option Compare Text

Imports Telerik.WinControls

Public Class FrmIntCal
    Friend sfrmObj As String
    ''' <summary>
    ''' Stays 0 until a calculation succeeds, so clicking Get Amount before Calc sends 0 back.
    ''' </summary>
    Dim DInt As Double = 0
    Friend sMoth As Integer
    Private Sub FrmIntCal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        lblInterest.Visible = False
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btnCalc_Click(sender As Object, e As EventArgs) Handles btnCalc.Click
        If IsDate(txtDeductionDT.Text) = False Then
            ShowMessage("Please enter the valid Date of Deduction", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            txtDeductionDT.Focus()
            Exit Sub
        End If
        If IsDate(txtDepositDt.Text) = False Then
            ShowMessage("Please enter the valid Date of Deposit", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            txtDepositDt.Focus()
            Exit Sub
        End If
        ' Equal dates pass this check; only a deduction date later than the deposit date is
        ' rejected.
        If CDate(txtDeductionDT.Text) > CDate(txtDepositDt.Text) Then
            ShowMessage("Date of Deduction can not be greater than Date of Deposit", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            txtDeductionDT.Focus()
            Exit Sub
        End If
        lblInterest.Visible = True
        DInt = 0
        ' Val reads only the leading number, so "1500abc" gives 1500 and empty or non-numeric text
        ' gives 0 instead of raising an error.
        DInt = DataAccessLayer.ClsDLDataManager.GetInterestCal(CDate(txtDeductionDT.Text), CDate(txtDepositDt.Text), Val(txtTaxAmt.Text), gCurrentQuarter, sMoth, gCurrentFinyear)
        lblInterest.Text = "Interest Amt : " & DInt
    End Sub

    Private Sub FrmIntCal_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    End Sub

    Private Sub btnGetamount_Click(sender As Object, e As EventArgs) Handles btnGetamount.Click
        ' Option Compare Text makes these matches case-insensitive; an unrecognised caller name
        ' resets DInt and the dialog simply closes.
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
    Public Sub New()
        InitializeComponent()
        ' OR-ing keeps the existing extended styles and adds composited painting, which
        ' double-buffers the child controls; reading Me.Handle here creates the window handle
        ' early.
        Dim CS As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        CS = CS Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, CS)
    End Sub
End Class

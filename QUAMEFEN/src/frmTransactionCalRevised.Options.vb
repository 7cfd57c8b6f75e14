' Fills and resets the tax fields of the transaction calculation form and lays out its section
' option panels. For form 24Q in edit mode it copies payment and TDS amounts from the salary
' calculation held by transactionObject. EmpDataRefreshFlag, shared with the TDS text handlers,
' stays False while that copy runs. Other routines clamp text box input, derive whole-number TDS
' amounts from rates, take the 194I option texts from the database and decide from receipt type
' and year whether the surcharge box can be used.
Partial Public Class frmTransactionCalRevised
    ''' <summary>
    ''' Hides the option texts and switches to page 0; I1941 calls this first and then shows again
    ''' only the two labels and buttons it needs.
    ''' </summary>
    Private Sub ControlInVisible()
        ShowOptionTexts(Me, False)
        ShowOptionPage(Me, 0)
    End Sub
    Private Sub RadioBFirstVisible()
        ShowOptionPage(Me, 1)
    End Sub
    Private Sub RadioBSecondVisible()
        ShowOptionPage(Me, 2)
    End Sub
    ' The section 195 rate options, as frmOtherSectionCalculationRevised shows them.
    Public Sub Sec195First()
        ShowSec195Page(Me, 1)
        tlslblSectionNo.Text = "Section 195"
        tlslblSectionName.Text = "(Payment of other sum to a non-resident)"
    End Sub
    Public Sub Sec195Second()
        ShowSec195Page(Me, 2)
        tlslblSectionNo.Text = "Section 195"
        tlslblSectionName.Text = "(Payment of other sum to a non-resident)"
    End Sub
    ' The helpers below are the same as frmOtherSectionCalculationRevised's.
    Public Sub GetEmployeeData()
        Try
            ' TxtTDSPres_TextChanged exits while this flag is False, so filling the amount boxes
            ' below does not back-compute rates; every exit path sets it True again.
            EmpDataRefreshFlag = False
            ' CboDeducteeCode_SelectedIndexChanged sets NewEditCheck to 2 before calling here, so
            ' this runs on a deductee change for 24Q.
            If NewEditCheck = 2 And FinY <> 0 And formcode = "24Q" Then
                If transactionObject.salaryTransactionCalc(FinY) = True And formcode = "24Q" Then
                    ' The salary figures are copied only while the payment is blank or zero, so a
                    ' payment the user entered is kept.
                    If Val(TxtPaymentAmt.Text) = 0 Then
                        ' TextBox1 is set before TxtPaymentAmt so that the NewTransaction cap in
                        ' TxtPaymentAmt_TextChanged compares against the new amount and does not
                        ' cut it.
                        TextBox1.Text = Format(transactionObject.ExpenseCapitalOutgo, "0")
                        TxtPaymentAmt.Text = transactionObject.ExpenseCapitalOutgo
                        transactionObject.PaymentAmount = Val(TxtPaymentAmt.Text)

                        TextBox7.Text = Format(transactionObject.ExpenseCapitalOutgo, "0")
                        transactionObject.AmtTaxDeductedPresRate = Val(TextBox7.Text)

                        ' roundoffanxflag picks whole numbers or two decimals; for example
                        ' 1234.567 shows as 1235 or as 1234.57.
                        If roundoffanxflag = True Then
                            TxtTDSPres.Text = Math.Round(transactionObject.TDSAmtUser, 0)
                            TxtSurPres.Text = Math.Round(transactionObject.SurchargeAmtUser, 0)
                            TxtECessPres.Text = Math.Round(transactionObject.ECAmtUser, 0)
                            TxtSHECPres.Text = Math.Round(transactionObject.SHECAmtUser, 0)
                        Else
                            TxtTDSPres.Text = Math.Round(transactionObject.TDSAmtUser, 2)
                            TxtSurPres.Text = Math.Round(transactionObject.SurchargeAmtUser, 2)
                            TxtECessPres.Text = Math.Round(transactionObject.ECAmtUser, 2)
                            TxtSHECPres.Text = Math.Round(transactionObject.SHECAmtUser, 2)
                        End If
                    End If
                Else
                    ' When the salary calculation returns False, the payment, taxed amount and all
                    ' four tax amounts are set to zero.
                    TextBox1.Text = Format(0, "0")
                    TxtPaymentAmt.Text = 0
                    transactionObject.PaymentAmount = 0

                    TextBox7.Text = Format(0, "0")
                    transactionObject.AmtTaxDeductedPresRate = 0

                    TxtTDSPres.Text = 0
                    TxtSurPres.Text = 0
                    TxtECessPres.Text = 0
                    TxtSHECPres.Text = 0
                End If
                EmpDataRefreshFlag = True
                If formcode = "24Q" Then
                    ' The total is the sum of the four boxes; for example 1000 + 0 + 20 + 10 gives
                    ' 1030, which is also copied to TextBox5 and then TextBox6.
                    TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
                    TextBox5.Text = TextBox12.Text
                Else
                    TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
                End If

                TextBox6.Text = TextBox5.Text
            End If
            EmpDataRefreshFlag = True
        Catch ex As Exception
            ' Any exception is dropped, but the flag is still restored so the TDS handlers work
            ' again.
            EmpDataRefreshFlag = True
        End Try
    End Sub
    ''' <summary>
    ''' Gives each listed amount and rate box the form's ConMenu in place of its default context
    ''' menu.
    ''' </summary>
    Public Sub RightClickDisable()
        TxtPaymentAmt.ContextMenu = ConMenu
        TextBox1.ContextMenu = ConMenu
        TextBox7.ContextMenu = ConMenu
        TextBox3.ContextMenu = ConMenu

        TxtTDSPres.ContextMenu = ConMenu

        TxtECessPres.ContextMenu = ConMenu
        TxtSHECPres.ContextMenu = ConMenu
        TextBox12.ContextMenu = ConMenu

        txtOtherRateTDSOth.ContextMenu = ConMenu
        txtOtherRateSurchargeOth.ContextMenu = ConMenu

        txtOtherRateECOth.ContextMenu = ConMenu
        txtOtherRateSHECOth.ContextMenu = ConMenu
        txtOtherRateTotalOth.ContextMenu = ConMenu
        TextBox21.ContextMenu = ConMenu
        TextBox22.ContextMenu = ConMenu
        TextBox23.ContextMenu = ConMenu
        TextBox20.ContextMenu = ConMenu

        TextBox15.ContextMenu = ConMenu
        TextBox17.ContextMenu = ConMenu
        TextBox18.ContextMenu = ConMenu
        TextBox19.ContextMenu = ConMenu
        TextBox16.ContextMenu = ConMenu
        TextBox14.ContextMenu = ConMenu
        TextBox5.ContextMenu = ConMenu
        TextBox6.ContextMenu = ConMenu
        TxtTotalValueofPurchase.ContextMenu = ConMenu
    End Sub
    ''' <summary>
    ''' A negative value, or text longer than 14 characters, is replaced by "0"; for example "-5"
    ''' becomes "0". The argument must be a RadTextBox or the cast throws.
    ''' </summary>
    Public Sub make0neg(ByVal txt As Object)
        Dim txtToChk As Telerik.WinControls.UI.RadTextBox
        txtToChk = CType(txt, Telerik.WinControls.UI.RadTextBox)
        If Val(txtToChk.Text) < 0 Then
            txtToChk.Text = "0"
        End If

        If txtToChk.TextLength > 14 Then
            txtToChk.Text = "0"
        End If
    End Sub
    ''' <summary>
    ''' Negative values become 0.00, and every value is then formatted to two decimals: "12.5"
    ''' becomes "12.50", and text that Val reads as 0 becomes "0.00".
    ''' </summary>
    Public Sub make0negPrec(ByVal txt As Object)
        Dim txtToChk As Telerik.WinControls.UI.RadTextBox
        txtToChk = CType(txt, Telerik.WinControls.UI.RadTextBox)
        If Val(txtToChk.Text) < 0 Then
            txtToChk.Text = "0.00"
        End If

        txtToChk.Text = Format(Val(txtToChk.Text), "0.00")

    End Sub
    ''' <summary>
    ''' Each rate box is applied to the TextBox3 amount, and the result is written to its paired
    ''' amount box; a rate of 2 on 20000 gives 400.
    ''' </summary>
    Private Sub TdsAmountCalc()
        TextBox17.Text = UserTDSAmountCalculation(Val(TextBox21.Text), Val(TextBox3.Text))
        TextBox18.Text = UserTDSAmountCalculation(Val(TextBox22.Text), Val(TextBox3.Text))
        TextBox19.Text = UserTDSAmountCalculation(Val(TextBox23.Text), Val(TextBox3.Text))
        TextBox16.Text = UserTDSAmountCalculation(Val(TextBox20.Text), Val(TextBox3.Text))
        TextBox14.Text = UserTDSAmountCalculation(Val(TextBox15.Text), Val(TextBox3.Text))
    End Sub
    Public Sub I1941()
        pnl193OptionSelect.Visible = True
        pnl193OptionSelect1.Visible = False

        pnl193OptionSelect.Location = New System.Drawing.Point(178, 41)
        ControlInVisible()
        Label18.Visible = True
        Label19.Visible = True
        Label20.Visible = False
        Label21.Visible = False
        Label23.Visible = False
        Label24.Visible = False
        Label25.Visible = False
        RadioButton1.Visible = True
        RadioButton2.Visible = True
        RadioButton3.Visible = False
        RadioButton4.Visible = False
        RadioButton5.Visible = False
        lblNonDomesticCheck.Visible = False
        chkNonDomesticCheck.Visible = False

        pnl193OptionSelect.Visible = True

        tlslblSectionNo.Text = "Section 194I"
        tlslblSectionName.Text = "(Rent to a resident)"
        pnl193OptionSelect.Height = 225
        pnl193OptionSelect.Width = 500

        pnl193OptionSelect.Enabled = True

        Label18.Location = New System.Drawing.Point(20, 35)
        Label19.Location = New System.Drawing.Point(20, 55)
        RadioButton1.Location = New System.Drawing.Point(250, 35)
        RadioButton2.Location = New System.Drawing.Point(250, 55)
        Label18.Height = 40
        Label18.Width = 150
        Label19.Height = 20
        Label19.Width = 150

        ' The two label texts come from the SectionText1 and SectionText2 columns of the first row
        ' that the 194I query returns.
        Dim dt As OleDbDataReader
        dt = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "194I", "", "", "", "", False, ""))
        dt.Read()
        Label18.Text = dt("SectionText1")
        Label19.Text = dt("SectionText2")
        dt.Close()

    End Sub
    ''' <summary>
    ''' RecptType1 is stored for CalculationActualAmtPayment, which uses it to pick the 194C option.
    ''' TxtPaymentAmt_TextChanged ticks the surcharge box above 10000000 only while it is visible,
    ''' so the visibility set here decides whether surcharge applies.
    ''' </summary>
    Sub CheckRecptSur()
        RecptType1 = txtRecptType.Text
        If FinY = 2007 Or FinY = 2008 Then
            Select Case txtRecptType.Text
                ' For 2007 and 2008 only these two types hide the box, and its checked state is
                ' left as it was.
                Case "Co-operative Society", "Local Authority"
                    chkSurchargeCheck.Visible = False
                Case Else
                    chkSurchargeCheck.Visible = True
            End Select
        Else
            Select Case txtRecptType.Text
                Case "Non-Domestic Company", "Foreign Institution"
                    ' For 26Q these types leave the box in its current state.
                    If formcode <> "26Q" Then
                        chkSurchargeCheck.Checked = False
                        chkSurchargeCheck.Visible = True
                    End If
                Case "Offshore Fund"
                    If formcode <> "26Q" Then
                        chkSurchargeCheck.Checked = False
                        chkSurchargeCheck.Visible = True
                    End If
                Case Else
                    chkSurchargeCheck.Checked = False
                    chkSurchargeCheck.Visible = False
            End Select
            ' Form 24Q hides the box in every year after 2008, whatever the receipt type.
            If formcode = "24Q" Then
                chkSurchargeCheck.Visible = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Exchanges the Top and Left of the two controls through temporaries; their sizes are not
    ''' changed.
    ''' </summary>
    Private Function swapControlPosition(cnt1 As Windows.Forms.Control, ByVal cnt2 As Windows.Forms.Control) As Boolean
        Try
            swapControlPosition = False
            Dim temp As Long
            Dim templeft As Long

            temp = cnt1.Top
            templeft = cnt1.Left
            cnt1.Top = cnt2.Top
            cnt1.Left = cnt2.Left
            cnt2.Top = temp
            cnt2.Left = templeft
        Catch ex As Exception
            swapControlPosition = False
        End Try

    End Function
    ''' <summary>
    ''' CInt rounds halves to the even number; for example a rate of 1 on 250 gives 2.5, which
    ''' becomes 2.
    ''' </summary>
    Private Function UserTDSAmountCalculation(ByVal Rate As Double, ByVal Amount As Double) As Integer
        UserTDSAmountCalculation = CInt(((Rate * Amount) / 100))
    End Function
End Class

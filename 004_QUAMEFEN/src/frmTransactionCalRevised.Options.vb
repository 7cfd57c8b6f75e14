Partial Public Class frmTransactionCalRevised
    Private Sub ControlVisible()
        ShowOptionTexts(Me, True)
    End Sub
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
    ' Same as frmOtherSectionCalculationRevised: first page of the section 195 rate options.
    Public Sub Sec195First()
        ControlVisible()
        RadioBFirstVisible()
        ' Two-page layout. Page one disables Back and enables Next; Sec195Second reverses this.
        btnDecrease.Enabled = False
        btnIncrease.Enabled = True

        tlslblSectionNo.Text = "Section 195"
        tlslblSectionName.Text = "(Payment of other sum to a non-resident)"

        ' A 335 by 600 panel holds the button row at Y 305 and the radio column at X 560.
        pnl193OptionSelect.Height = 335
        pnl193OptionSelect.Width = 600

        pnl193OptionSelect.Enabled = True
        Label18.Location = New System.Drawing.Point(20, 35)
        Label19.Location = New System.Drawing.Point(20, 55)
        Label20.Location = New System.Drawing.Point(20, 75)
        Label21.Location = New System.Drawing.Point(20, 95)
        Label23.Location = New System.Drawing.Point(20, 115)
        Label24.Location = New System.Drawing.Point(20, 145)
        Label25.Location = New System.Drawing.Point(40, 165)
        Label26.Location = New System.Drawing.Point(40, 185)
        Label27.Location = New System.Drawing.Point(40, 205)
        Label28.Location = New System.Drawing.Point(20, 225)
        Label29.Location = New System.Drawing.Point(40, 245)
        Label30.Location = New System.Drawing.Point(60, 265)
        Label31.Location = New System.Drawing.Point(60, 285)


        ' Radios line up by Y with their labels. Nothing sits at 145, 225 or 245, so Label24,
        ' Label28 and Label29 are text-only rows on page one.
        RadioButton1.Location = New System.Drawing.Point(560, 35)
        RadioButton2.Location = New System.Drawing.Point(560, 55)
        RadioButton3.Location = New System.Drawing.Point(560, 75)
        RadioButton4.Location = New System.Drawing.Point(560, 95)
        RadioButton5.Location = New System.Drawing.Point(560, 115)
        RadioButton6.Location = New System.Drawing.Point(560, 165)
        RadioButton7.Location = New System.Drawing.Point(560, 185)
        RadioButton8.Location = New System.Drawing.Point(560, 205)
        RadioButton9.Location = New System.Drawing.Point(560, 265)
        RadioButton10.Location = New System.Drawing.Point(560, 285)

        btnDecrease.Location = New System.Drawing.Point(515, 305)
        btnIncrease.Location = New System.Drawing.Point(550, 305)


        Label18.Height = 40
        Label18.Width = 450
        Label19.Height = 20
        Label19.Width = 450
        Label20.Height = 20
        Label20.Width = 450
        Label21.Height = 50
        Label21.Width = 550
        Label23.Height = 60
        Label23.Width = 550
        Label24.Height = 70
        Label24.Width = 450
        Label25.Height = 70
        Label25.Width = 450
        Label26.Height = 70
        Label26.Width = 450
        Label27.Height = 70
        Label27.Width = 450
        Label28.Height = 70
        Label28.Width = 450
        Label29.Height = 70
        Label29.Width = 450
        Label30.Height = 70
        Label30.Width = 450
        Label31.Height = 70
        Label31.Width = 450

        Dim dt As OleDb.OleDbDataReader
        Dim dt1 As OleDb.OleDbDataReader

        dt = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195", "", "", "", "", False, ""))
        ' Expects one row for the section. If Read returns False, the column reads below throw,
        ' and the Catch in the caller (if any) handles it.
        dt.Read()
        Label18.Text = dt("SectionText1")
        Label19.Text = dt("SectionText2")
        Label20.Text = dt("SectionText3")
        Label21.Text = dt("SectionText4")
        Label23.Text = dt("SectionText5")
        Label24.Text = dt("SectionText6")
        Label25.Text = dt("SectionText7")


        dt1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195A", "", "", "", "", False, ""))
        dt1.Read()
        Label26.Text = dt1("SectionText1")
        Label27.Text = dt1("SectionText2")
        Label28.Text = dt1("SectionText3")
        Label29.Text = dt1("SectionText4")
        Label30.Text = dt1("SectionText5")
        Label31.Text = dt1("SectionText6")

    End Sub
    ' Same as frmOtherSectionCalculationRevised: second page of the section 195 rate options.
    Public Sub Sec195Second()
        ControlVisible()
        RadioBSecondVisible()

        btnDecrease.Enabled = True
        btnIncrease.Enabled = False
        tlslblSectionNo.Text = "Section 195"
        tlslblSectionName.Text = "(Payment of other sum to a non-resident)"


        pnl193OptionSelect.Height = 335
        pnl193OptionSelect.Width = 600

        pnl193OptionSelect.Enabled = True
        Label18.Location = New System.Drawing.Point(40, 35)
        Label19.Location = New System.Drawing.Point(40, 55)
        Label20.Location = New System.Drawing.Point(40, 75)
        Label21.Location = New System.Drawing.Point(20, 95)
        Label23.Location = New System.Drawing.Point(40, 115)
        Label24.Location = New System.Drawing.Point(60, 135)
        Label25.Location = New System.Drawing.Point(60, 155)
        Label26.Location = New System.Drawing.Point(40, 175)
        Label27.Location = New System.Drawing.Point(40, 195)
        Label28.Location = New System.Drawing.Point(40, 215)
        Label29.Location = New System.Drawing.Point(20, 235)
        Label30.Location = New System.Drawing.Point(40, 255)
        Label31.Location = New System.Drawing.Point(40, 275)


        ' Each radio shares its Y with the label it answers. No radio sits at 95, 115 or 235, so
        ' Label21, Label23 and Label29 are text-only rows on this page.
        RadioButton21.Location = New System.Drawing.Point(560, 35)
        RadioButton22.Location = New System.Drawing.Point(560, 55)
        RadioButton23.Location = New System.Drawing.Point(560, 75)
        RadioButton24.Location = New System.Drawing.Point(560, 135)
        RadioButton25.Location = New System.Drawing.Point(560, 155)
        RadioButton26.Location = New System.Drawing.Point(560, 175)
        RadioButton27.Location = New System.Drawing.Point(560, 195)
        RadioButton28.Location = New System.Drawing.Point(560, 215)
        RadioButton29.Location = New System.Drawing.Point(560, 255)
        RadioButton30.Location = New System.Drawing.Point(560, 275)

        btnDecrease.Location = New System.Drawing.Point(515, 305)
        btnIncrease.Location = New System.Drawing.Point(550, 305)


        Label18.Height = 40
        Label18.Width = 500
        Label19.Height = 20
        Label19.Width = 450
        Label20.Height = 20
        Label20.Width = 450
        Label21.Height = 50
        Label21.Width = 550
        Label23.Height = 60
        Label23.Width = 550
        Label24.Height = 70
        Label24.Width = 450
        Label25.Height = 70
        Label25.Width = 450
        Label26.Height = 70
        Label26.Width = 450
        Label27.Height = 70
        Label27.Width = 450
        Label28.Height = 70
        Label28.Width = 450
        Label29.Height = 70
        Label29.Width = 450
        Label30.Height = 70
        Label30.Width = 450
        Label31.Height = 70
        Label31.Width = 450

        Dim dt As OleDb.OleDbDataReader
        Dim dt1 As OleDb.OleDbDataReader
        Dim dt2 As OleDb.OleDbDataReader

        dt = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195A", "", "", "", "", False, ""))
        dt.Read()
        ' Page two starts where page one stopped. Page one showed 195 texts 1–7 and 195A texts
        ' 1–6, so Label18 here takes 195A text 7, then come 195B texts 1–7 and 195C texts 1–5.
        Label18.Text = dt("SectionText7")
        dt.Close()
        dt1 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195B", "", "", "", "", False, ""))
        dt1.Read()
        Label19.Text = dt1("SectionText1")
        Label20.Text = dt1("SectionText2")
        Label21.Text = dt1("SectionText3")
        Label23.Text = dt1("SectionText4")
        Label24.Text = dt1("SectionText5")
        Label25.Text = dt1("SectionText6")
        Label26.Text = dt1("SectionText7")
        dt1.Close()

        dt2 = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195C", "", "", "", "", False, ""))
        dt2.Read()
        Label27.Text = dt2("SectionText1")
        Label28.Text = dt2("SectionText2")
        Label29.Text = dt2("SectionText3")
        Label30.Text = dt2("SectionText4")
        Label31.Text = dt2("SectionText5")
        dt2.Close()



    End Sub
    ' The helpers below are the same as frmOtherSectionCalculationRevised's.
    Public Sub GetEmployeeData()
        Try
            ' The flag stays False while fields are being refilled and is set True again on every
            ' path, including after an exception.
            EmpDataRefreshFlag = False
            ' Fills only when NewEditCheck is 2, a financial year is set and the form is 24Q;
            ' otherwise the fields are left untouched and only the flag is reset.
            If NewEditCheck = 2 And FinY <> 0 And formcode = "24Q" Then
                If transactionObject.salaryTransactionCalc(FinY) = True And formcode = "24Q" Then
                    ' Salary figures are copied in only while the payment amount is zero, so an
                    ' amount the user already typed is kept.
                    If Val(TxtPaymentAmt.Text) = 0 Then
                        TextBox1.Text = Format(transactionObject.ExpenseCapitalOutgo, "0")
                        TxtPaymentAmt.Text = transactionObject.ExpenseCapitalOutgo
                        transactionObject.PaymentAmount = Val(TxtPaymentAmt.Text)

                        TextBox7.Text = Format(transactionObject.ExpenseCapitalOutgo, "0")
                        transactionObject.AmtTaxDeductedPresRate = Val(TextBox7.Text)

                        ' roundoffanxflag selects whole-number amounts; otherwise amounts keep two
                        ' decimals, e.g. 1234.567 shows as 1235 or 1234.57.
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
                    ' Total of the four components, e.g. 1000 + 100 + 20 + 10 = 1130.
                    TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
                    TextBox5.Text = TextBox12.Text
                Else
                    TextBox12.Text = Val(TxtTDSPres.Text) + Val(TxtSurPres.Text) + Val(TxtECessPres.Text) + Val(TxtSHECPres.Text)
                End If

                ' TextBox6 always mirrors TextBox5, so TextBox5 must be set first.
                TextBox6.Text = TextBox5.Text
            End If
            EmpDataRefreshFlag = True
        Catch ex As Exception
            EmpDataRefreshFlag = True
        End Try
    End Sub
    Public Sub RightClickDisable()
        ' Each listed box gets ConMenu in place of its default context menu.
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
    ''' Negative entries, or text longer than 14 characters, are replaced by 0.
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
    Public Sub make0negPrec(ByVal txt As Object)
        Dim txtToChk As Telerik.WinControls.UI.RadTextBox
        txtToChk = CType(txt, Telerik.WinControls.UI.RadTextBox)
        If Val(txtToChk.Text) < 0 Then
            txtToChk.Text = "0.00"
        End If

        ' Always rewritten to two decimals, e.g. "12.5" becomes "12.50"; non-numeric text becomes
        ' "0.00".
        txtToChk.Text = Format(Val(txtToChk.Text), "0.00")

    End Sub
    ''' <summary>
    ''' Each amount is its rate percent of TextBox3, e.g. rate 10 on 50000 gives 5000.
    ''' </summary>
    Private Sub TdsAmountCalc()
        'Amount Deducted User
        'TDS Amount User
        TextBox17.Text = UserTDSAmountCalculation(Val(TextBox21.Text), Val(TextBox3.Text))
        'Surcharge Amount User
        TextBox18.Text = UserTDSAmountCalculation(Val(TextBox22.Text), Val(TextBox3.Text))
        'EC Amount user
        TextBox19.Text = UserTDSAmountCalculation(Val(TextBox23.Text), Val(TextBox3.Text))
        'SHEC Amount User
        TextBox16.Text = UserTDSAmountCalculation(Val(TextBox20.Text), Val(TextBox3.Text))
        'TDS Total
        TextBox14.Text = UserTDSAmountCalculation(Val(TextBox15.Text), Val(TextBox3.Text))
    End Sub
    Public Sub I1941()
        pnl193OptionSelect.Visible = True
        ' Only one of the two option panels is shown at a time.
        pnl193OptionSelect1.Visible = False

        pnl193OptionSelect.Location = New System.Drawing.Point(178, 41)
        ' This runs before the explicit Visible settings below, so those settings are the final
        ' state for Label18–25 and RadioButton1–5.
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
        ' Labels at X 20 and 150 wide end at X 170, clear of the radios at X 250.
        Label18.Width = 150
        Label19.Height = 20
        Label19.Width = 150

        Dim dt As OleDbDataReader
        dt = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "194I", "", "", "", "", False, ""))
        dt.Read()
        Label18.Text = dt("SectionText1")
        Label19.Text = dt("SectionText2")
        dt.Close()

    End Sub
    Sub CheckRecptSur()
        ' Keeps a copy of the recipient type as it stood when the surcharge visibility was last
        ' decided.
        RecptType1 = txtRecptType.Text
        ' For 2007 and 2008, only Visible changes here. Checked keeps whatever state it had before
        ' this call.
        If FinY = 2007 Or FinY = 2008 Then
            ' Select Case also follows Option Compare Text, so recipient type matching ignores
            ' case.
            Select Case txtRecptType.Text
                Case "Co-operative Society", "Local Authority"
                    chkSurchargeCheck.Visible = False
                Case Else
                    chkSurchargeCheck.Visible = True
            End Select
        Else
            Select Case txtRecptType.Text
                Case "Non-Domestic Company", "Foreign Institution"
                    ' Under 26Q these recipient types leave the check box's Visible and Checked as
                    ' they were before this call.
                    If formcode <> "26Q" Then
                        chkSurchargeCheck.Checked = False
                        chkSurchargeCheck.Visible = True
                    End If
                Case "Offshore Fund"
                    If formcode <> "26Q" Then
                        chkSurchargeCheck.Checked = False
                        chkSurchargeCheck.Visible = True
                    End If
                ' Hiding also clears Checked, so in later years a hidden surcharge box never stays
                ' ticked.
                Case Else
                    chkSurchargeCheck.Checked = False
                    chkSurchargeCheck.Visible = False
            End Select
            ' This runs after the Select, so under 24Q the box is hidden even for the recipient
            ' types shown above. Checked is not cleared here.
            If formcode = "24Q" Then
                chkSurchargeCheck.Visible = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Exchanges the Top and Left of two controls. Their sizes are not changed.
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
    Private Function UserTDSAmountCalculation(ByVal Rate As Double, ByVal Amount As Double) As Integer
        ' Rate is a percentage. CInt rounds halves to the even number, e.g. 10% of 1005 = 100.5
        ' gives 100, and throws OverflowException past the Integer range.
        UserTDSAmountCalculation = CInt(((Rate * Amount) / 100))
    End Function
End Class

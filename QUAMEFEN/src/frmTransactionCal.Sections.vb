' Sets up the section option pages of the transaction form and decides when the surcharge check
' box is offered. Sec195First and Sec195Second split section 195 over two pages of
' pnl193OptionSelect: each places labels and radio buttons, then fills the labels from
' MasterOtherSectionHead rows ("195" and "195A" on the first page, "195A", "195B" and "195C" on
' the second). I1941 reuses the same panel, shrunk, for the two options of 194I. CheckRecptSur
' works on its own, from FinY, formcode and the recipient type. Option Compare Text makes every
' string comparison here, including the Select Case tests, case-insensitive.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager

' Section option pages of the transaction form, as frmOtherSectionCalculation (which shows the same controls) has them.
Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    ' Option panel of the section: texts and radios shown or hidden together (see SetOptionControlsVisible).
    Sub ControlVisible()
        ' Sec195First and Sec195Second show all option controls before placing them, while I1941
        ' hides them all and then turns on only the two rows it uses.
        SetOptionControlsVisible(Me, True)
    End Sub
    Sub ControlInVisible()
        SetOptionControlsVisible(Me, False)
    End Sub
    Sub RadioBFirstVisible()
        ' Sec195First then places RadioButton1 to RadioButton10, and Sec195Second places
        ' RadioButton21 to RadioButton30.
        ShowRadioPage(Me, 1)
    End Sub
    Sub RadioBSecondVisible()
        ShowRadioPage(Me, 2)
    End Sub

    Sub Sec195First()
        ControlVisible()
        RadioBFirstVisible()

        ' Decrease off and Increase on mark this as the first page; Sec195Second sets the opposite
        ' pair, so each page offers only the step to the other.
        btnDecrease.Enabled = False
        btnIncrease.Enabled = True

        tlslblSectionNo.Text = "Section 195"
        tlslblSectionName.Text = "(Payment of other sum to a non-resident)"

        pnl193OptionSelect.Height = 335
        pnl193OptionSelect.Width = 600
        pnl193OptionSelect.Enabled = True


        ' Rows step down by 20 px from y=35, with a 30 px gap before Label24 at 145; the x of 20,
        ' 40 or 60 indents nested clauses.
        Label18.Location = New Point(20, 35)
        Label19.Location = New Point(20, 55)
        Label20.Location = New Point(20, 75)
        Label21.Location = New Point(20, 95)
        Label23.Location = New Point(20, 115)
        Label24.Location = New Point(20, 145)
        Label25.Location = New Point(40, 165)
        Label26.Location = New Point(40, 185)
        Label27.Location = New Point(40, 205)
        Label28.Location = New Point(20, 225)
        Label29.Location = New Point(40, 245)
        Label30.Location = New Point(60, 265)
        Label31.Location = New Point(60, 285)

        ' Each radio sits on the y of one label row; the rows at 145, 225 and 245 (Label24,
        ' Label28, Label29) get no radio on this page.
        RadioButton1.Location = New Point(560, 35)
        RadioButton2.Location = New Point(560, 55)
        RadioButton3.Location = New Point(560, 75)
        RadioButton4.Location = New Point(560, 95)
        RadioButton5.Location = New Point(560, 115)
        RadioButton6.Location = New Point(560, 165)
        RadioButton7.Location = New Point(560, 185)
        RadioButton8.Location = New Point(560, 205)
        RadioButton9.Location = New Point(560, 265)
        RadioButton10.Location = New Point(560, 285)

        btnDecrease.Location = New Point(515, 305)
        btnIncrease.Location = New Point(550, 305)

        ' The sizes match the second page except Label18, which is 450 wide here and 500 there.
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

        Dim dr1 As OleDbDataReader

        ' Only the first row is read, and SectionText1 to SectionText7 go in order to Label18
        ' through Label25; the sequence skips Label22.
        dr1 = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195", "", "", "", "", False, ""))

        dr1.Read()

        Label18.Text = dr1("SectionText1")
        Label19.Text = dr1("SectionText2")
        Label20.Text = dr1("SectionText3")
        Label21.Text = dr1("SectionText4")
        Label23.Text = dr1("SectionText5")
        Label24.Text = dr1("SectionText6")
        Label25.Text = dr1("SectionText7")


        Dim dr2 As OleDbDataReader

        ' The "195A" row fills the last six labels with its texts 1 to 6; its SectionText7 opens
        ' the second page instead.
        dr2 = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195A", "", "", "", "", False, ""))

        dr2.Read()
        Label26.Text = dr2("SectionText1")
        Label27.Text = dr2("SectionText2")
        Label28.Text = dr2("SectionText3")
        Label29.Text = dr2("SectionText4")
        Label30.Text = dr2("SectionText5")
        Label31.Text = dr2("SectionText6")

    End Sub

    ''' <summary>
    ''' The second page carries on where the first stopped: 195A text 7, all seven 195B texts and
    ''' five 195C texts fill the same 13 labels.
    ''' </summary>
    Sub Sec195Second()
        ControlVisible()
        RadioBSecondVisible()
        btnDecrease.Enabled = True
        btnIncrease.Enabled = False
        tlslblSectionNo.Text = "Section 195"
        tlslblSectionName.Text = "(Payment of other sum to a non-resident)"

        pnl193OptionSelect.Height = 335
        pnl193OptionSelect.Width = 600
        pnl193OptionSelect.Enabled = True

        ' Label21 and Label29 move out to x=20; together with Label23, those rows have no radio on
        ' this page.
        Label18.Location = New Point(40, 35)
        Label19.Location = New Point(40, 55)
        Label20.Location = New Point(40, 75)
        Label21.Location = New Point(20, 95)
        Label23.Location = New Point(40, 115)
        Label24.Location = New Point(60, 135)
        Label25.Location = New Point(60, 155)
        Label26.Location = New Point(40, 175)
        Label27.Location = New Point(40, 195)
        Label28.Location = New Point(40, 215)
        Label29.Location = New Point(20, 235)
        Label30.Location = New Point(40, 255)
        Label31.Location = New Point(40, 275)

        RadioButton21.Location = New Point(560, 35)
        RadioButton22.Location = New Point(560, 55)
        RadioButton23.Location = New Point(560, 75)
        RadioButton24.Location = New Point(560, 135)
        RadioButton25.Location = New Point(560, 155)
        RadioButton26.Location = New Point(560, 175)
        RadioButton27.Location = New Point(560, 195)
        RadioButton28.Location = New Point(560, 215)
        RadioButton29.Location = New Point(560, 255)
        RadioButton30.Location = New Point(560, 275)

        btnDecrease.Location = New Point(515, 305)
        btnIncrease.Location = New Point(550, 305)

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


        Dim dr As OleDbDataReader

        ' Each reader is closed before the next query is opened.
        dr = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195A", "", "", "", "", False, ""))

        dr.Read()

        Label18.Text = dr("SectionText7")
        dr.Close()

        Dim dr1 As OleDbDataReader

        dr1 = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195B", "", "", "", "", False, ""))

        dr1.Read()
        Label19.Text = dr1("SectionText1")
        Label20.Text = dr1("SectionText2")
        Label21.Text = dr1("SectionText3")
        Label23.Text = dr1("SectionText4")
        Label24.Text = dr1("SectionText5")
        Label25.Text = dr1("SectionText6")
        Label26.Text = dr1("SectionText7")
        dr1.Close()
        Dim dr2 As OleDbDataReader

        dr2 = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195C", "", "", "", "", False, ""))

        dr2.Read()
        Label27.Text = dr2("SectionText1")
        Label28.Text = dr2("SectionText2")
        Label29.Text = dr2("SectionText3")
        Label30.Text = dr2("SectionText4")
        Label31.Text = dr2("SectionText5")
        dr2.Close()
    End Sub

    ''' <summary>
    ''' The 194I page uses only Label18, Label19, RadioButton1 and RadioButton2, with the panel
    ''' moved to (178, 41) and shrunk to 500 by 225 so that the two rows fit.
    ''' </summary>
    Sub I1941()
        pnl193OptionSelect.Visible = True
        pnl193OptionSelect1.Visible = False
        pnl193OptionSelect.Location = New Point(178, 41)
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


        ' The non-domestic check is hidden here, and nothing in this method shows it again.
        Me.lblNonDomesticCheck.Visible = False
        Me.chkNonDomesticCheck.Visible = False
        pnl193OptionSelect.Visible = True

        tlslblSectionNo.Text = "Section 194I"
        tlslblSectionName.Text = "(Rent to a resident)"
        pnl193OptionSelect.Height = 225
        pnl193OptionSelect.Width = 500
        pnl193OptionSelect.Enabled = True
        Label18.Location = New Point(20, 35)
        Label19.Location = New Point(20, 55)

        RadioButton1.Location = New Point(250, 35)
        RadioButton2.Location = New Point(250, 55)

        Label18.Height = 40
        Label18.Width = 150
        Label19.Height = 20
        Label19.Width = 150

        Dim dr As OleDbDataReader

        ' SectionText1 and SectionText2 of the "194I" row become the two option texts.
        dr = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "194I", "", "", "", "", False, ""))

        dr.Read()

        Label18.Text = dr("SectionText1")
        Label19.Text = dr("SectionText2")
        dr.Close()
    End Sub

    ''' <summary>
    ''' Records the recipient type in RecptType1 and sets chkSurchargeCheck. For 2007 and 2008 only
    ''' its visibility changes and its checked state is kept; for later years each branch clears it.
    ''' </summary>
    Sub CheckRecptSur()
        RecptType1 = txtRecptType.Text
        If FinY = 2007 Or FinY = 2008 Then
            Select Case txtRecptType.Text
                Case "Co-operative Society", "Local Authority"
                    chkSurchargeCheck.Visible = False
                Case Else
                    chkSurchargeCheck.Visible = True
            End Select

        Else

            Select Case txtRecptType.Text
                Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund"
                    ' For 26Q these three types leave the box as it was. For example, FinY 2010,
                    ' 26Q and "Offshore Fund" match no later branch, so the earlier state stays.
                    If formcode <> "26Q" Then
                        chkSurchargeCheck.Checked = False
                        chkSurchargeCheck.Visible = True

                    End If
                Case Else
                    chkSurchargeCheck.Checked = False
                    chkSurchargeCheck.Visible = False

            End Select
            ' After 2012 this decision overrides the one above. For example, FinY 2015, 27Q and
            ' "Individual" are first hidden by Case Else, then shown unchecked here; any form
            ' other than 27Q ends hidden.
            If FinY > 2012 Then
                If formcode = "27Q" Then
                    Select Case txtRecptType.Text
                        Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society"
                            chkSurchargeCheck.Checked = False
                            chkSurchargeCheck.Visible = True
                        Case Else
                            chkSurchargeCheck.Checked = False
                            chkSurchargeCheck.Visible = False
                    End Select

                Else
                    chkSurchargeCheck.Checked = False
                    chkSurchargeCheck.Visible = False
                End If

            End If
            ' This only matters for 2009 to 2012, because after 2012 a 24Q box is already hidden
            ' by the branch above.
            If formcode = "24Q" Then
                chkSurchargeCheck.Visible = False
            End If

        End If

    End Sub
End Class

' Lays out and fills the option panel pnl193OptionSelect for Sections 195, 194I and K, and handles
' the panel's OK and Close buttons. Each layout method positions and sizes the shared labels and
' radio buttons, then fills the label text from MasterOtherSectionHead rows read through
' getDataReader and ReturnQueryStr. Section 195 spans two pages, Sec195First and Sec195Second, and
' the Enabled state of btnDecrease and btnIncrease shows which page is up. Closing the panel
' re-enables the groups and command bar, and OK also refreshes the surcharge checkbox through
' CheckRecptSur. Option Compare Text makes the string comparisons and Select Case matches here
' case-insensitive.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports GenricClass.ClsGenricClass
Imports System.Data.OleDb
Imports Telerik.WinControls.RadToggleButton
Imports Telerik.WinControls.Themes
Imports QUAMEFEN.modCommon


Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds page one of Section 195 from two rows: the 195 row fills Label18 to Label25 with
    ''' SectionText1 to SectionText7, and the 195A row fills Label26 to Label31 with SectionText1 to
    ''' SectionText6.
    ''' </summary>
    Public Sub Sec195First()
        ControlVisible()
        RadioBFirstVisible()
        ' On page one only forward movement is possible, so Decrease is off and Increase is on;
        ' Sec195Second sets the reverse.
        btnDecrease.Enabled = False
        btnIncrease.Enabled = True

        tlslblSectionNo.Text = "Section 195"
        tlslblSectionName.Text = "(Payment of other sum to a non-resident)"

        ' A 335-pixel height fits the last label row at y=285 and the two paging buttons at y=305.
        pnl193OptionSelect.Height = 335
        pnl193OptionSelect.Width = 600

        pnl193OptionSelect.Enabled = True
        Label18.Location = New System.Drawing.Point(20, 35)
        Label19.Location = New System.Drawing.Point(20, 55)
        Label20.Location = New System.Drawing.Point(20, 75)
        Label21.Location = New System.Drawing.Point(20, 95)
        Label23.Location = New System.Drawing.Point(20, 115)
        Label24.Location = New System.Drawing.Point(20, 145)
        ' Labels at x=40 and x=60 are indented from those at x=20.
        Label25.Location = New System.Drawing.Point(40, 165)
        Label26.Location = New System.Drawing.Point(40, 185)
        Label27.Location = New System.Drawing.Point(40, 205)
        Label28.Location = New System.Drawing.Point(20, 225)
        Label29.Location = New System.Drawing.Point(40, 245)
        Label30.Location = New System.Drawing.Point(60, 265)
        Label31.Location = New System.Drawing.Point(60, 285)


        ' Each radio button at x=560 sits on the same y as a label row; the rows of Label24 (145),
        ' Label28 (225) and Label29 (245) have no button, so ten buttons serve thirteen labels.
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

        Dim dt As OleDbDataReader
        Dim dt1 As OleDbDataReader

        ' Only the first row is read; if the query returns no row, Read returns False and the
        ' field access throws, and the exception goes to the caller because this method has no Try
        ' block.
        dt = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195", "", "", "", "", False, ""))
        dt.Read()
        Label18.Text = dt("SectionText1")
        Label19.Text = dt("SectionText2")
        Label20.Text = dt("SectionText3")
        Label21.Text = dt("SectionText4")
        Label23.Text = dt("SectionText5")
        Label24.Text = dt("SectionText6")
        Label25.Text = dt("SectionText7")
        dt.Close()


        ' Text continues from the 195A row; its SectionText7 is not used here but opens page two
        ' in Label18.
        dt1 = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195A", "", "", "", "", False, ""))
        dt1.Read()
        Label26.Text = dt1("SectionText1")
        Label27.Text = dt1("SectionText2")
        Label28.Text = dt1("SectionText3")
        Label29.Text = dt1("SectionText4")
        Label30.Text = dt1("SectionText5")
        Label31.Text = dt1("SectionText6")
        dt1.Close()

    End Sub

    ''' <summary>
    ''' Builds page two of Section 195 on the same labels as page one, and sets every location and
    ''' size again so nothing from page one is left over. The text carries on from page one: 195A
    ''' SectionText7, then 195B SectionText1 to SectionText7, then 195C SectionText1 to
    ''' SectionText5.
    ''' </summary>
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
        ' Here Label21 and Label29 sit at x=20 while most others are indented to 40 or 60.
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


        ' Page two uses RadioButton21 to RadioButton30 instead of RadioButton1 to RadioButton10;
        ' the rows of Label21 (95), Label23 (115) and Label29 (235) have no button.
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
        ' Label18 is 500 wide here against 450 on page one.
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

        Dim dt As OleDbDataReader
        Dim dt1 As OleDbDataReader
        Dim dt2 As OleDbDataReader

        ' The 195A row is read again only for SectionText7, the field page one did not show.
        dt = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195A", "", "", "", "", False, ""))
        dt.Read()
        Label18.Text = dt("SectionText7")
        dt.Close()
        dt1 = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195B", "", "", "", "", False, ""))
        dt1.Read()
        Label19.Text = dt1("SectionText1")
        Label20.Text = dt1("SectionText2")
        Label21.Text = dt1("SectionText3")
        Label23.Text = dt1("SectionText4")
        Label24.Text = dt1("SectionText5")
        Label25.Text = dt1("SectionText6")
        Label26.Text = dt1("SectionText7")
        dt1.Close()

        dt2 = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195C", "", "", "", "", False, ""))
        dt2.Read()
        Label27.Text = dt2("SectionText1")
        Label28.Text = dt2("SectionText2")
        Label29.Text = dt2("SectionText3")
        Label30.Text = dt2("SectionText4")
        Label31.Text = dt2("SectionText5")
        dt2.Close()



    End Sub


    ''' <summary>
    ''' Shows a two-option panel for section 194I: it reveals pnl193OptionSelect, hides
    ''' pnl193OptionSelect1, runs ControlInVisible, and then sets the visibility of Label18 to
    ''' Label25, RadioButton1 to RadioButton5 and the non-domestic check so that only Label18,
    ''' Label19, RadioButton1 and RadioButton2 show.
    ''' </summary>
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
        ' The radio buttons move to x=250 because the labels here are only 150 wide.
        RadioButton1.Location = New System.Drawing.Point(250, 35)
        RadioButton2.Location = New System.Drawing.Point(250, 55)
        Label18.Height = 40
        Label18.Width = 150
        Label19.Height = 20
        Label19.Width = 150

        Dim dt As OleDbDataReader
        ' Only SectionText1 and SectionText2 are used from the 194I row; a missing row makes the
        ' field access throw.
        dt = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "194I", "", "", "", "", False, ""))
        dt.Read()
        Label18.Text = dt("SectionText1")
        Label19.Text = dt("SectionText2")
        dt.Close()

    End Sub


    ''' <summary>
    ''' Same two-option layout as I1941 but for section key "K", with a 700-wide panel and 200-wide
    ''' labels; the radio buttons stay at x=250, which clears the 20+200 label edge.
    ''' </summary>
    Public Sub KTCSK()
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

        tlslblSectionNo.Text = "Section K"
        tlslblSectionName.Text = "(Sale of jewellery and bullion or any other goods or providing any other service)"
        pnl193OptionSelect.Height = 225
        pnl193OptionSelect.Width = 700

        pnl193OptionSelect.Enabled = True

        Label18.Location = New System.Drawing.Point(20, 35)
        Label19.Location = New System.Drawing.Point(20, 55)
        RadioButton1.Location = New System.Drawing.Point(250, 35)
        RadioButton2.Location = New System.Drawing.Point(250, 55)
        Label18.Height = 40
        Label18.Width = 200
        Label19.Height = 20
        Label19.Width = 200

        Dim dt As OleDbDataReader
        dt = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "K", "", "", "", "", False, ""))
        dt.Read()
        Label18.Text = dt("SectionText1")
        Label19.Text = dt("SectionText2")
        dt.Close()

    End Sub

    ''' <summary>
    ''' Closes the panel without CalcCheckbox or CheckRecptSur, and re-enables the groups and
    ''' command bar that are disabled while the panel is open; errors are shown through getErrorMsg
    ''' and logged.
    ''' </summary>
    Private Sub tlsBtnPanelClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnPanelClose.Click
        Try
            pnl193OptionSelect.Visible = False
            grpOtherSectionSelection.Enabled = True
            grpOtherRateTaxDeduction.Enabled = True
            grpOtherAmtTaxDeducted.Enabled = True
            RadCommandBar1.Enabled = True
            GroupBox1.BringToFront()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    Private Sub tlsBtnPanelOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlsBtnPanelOk.Click
        Try
                ' boolradiocheck is read right after CalcCheckbox runs; when it is False the panel
                ' stays up and the surrounding groups and command bar are disabled, so the user
                ' stays on the panel.
                CalcCheckbox()
                If boolradiocheck = True Then
                    pnl193OptionSelect.Visible = False
                    grpOtherSectionSelection.Enabled = True
                    grpOtherRateTaxDeduction.Enabled = True
                    grpOtherAmtTaxDeducted.Enabled = True
                    RadCommandBar1.Enabled = True
                Else
                    pnl193OptionSelect.Visible = True
                    grpOtherSectionSelection.Enabled = False
                    grpOtherRateTaxDeduction.Enabled = False
                    grpOtherAmtTaxDeducted.Enabled = False
                    RadCommandBar1.Enabled = False
                End If

                ' For a Nothing sectioncode or any listed code, the panel closes and the controls
                ' are re-enabled whatever boolradiocheck held. With Option Compare Text, a code
                ' such as "94la" also matches "94LA".
                If IsNothing(sectioncode) Or sectioncode = "92A" Or sectioncode = "193" Or sectioncode = "194" Or sectioncode = "94A" Or sectioncode = "94B" Or sectioncode = "4BB" Or sectioncode = "94D" Or sectioncode = "4EE" Or sectioncode = "94F" Or sectioncode = "94G" Or sectioncode = "94H" Or sectioncode = "94J" Or sectioncode = "94LA" Or sectioncode = "92B" Then
                    pnl193OptionSelect.Visible = False
                    grpOtherSectionSelection.Enabled = True
                    grpOtherRateTaxDeduction.Enabled = True
                    grpOtherAmtTaxDeducted.Enabled = True
                    RadCommandBar1.Enabled = True
                End If
                ' These three steps run whether or not the panel stayed open, so the surcharge
                ' checkbox and flags are refreshed on every OK.
                CheckRecptSur()
                setShecEcessFlag()
                SelectOptionFlag = False
                GroupBox1.BringToFront()
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Copies txtRecptType.Text into RecptType1 and sets the surcharge checkbox from the recipient
    ''' type, FinY and formcode. For FinY 2007 or 2008 only visibility changes and Checked keeps its
    ''' value; in other years any shown or hidden box is also unchecked.
    ''' </summary>
    Sub CheckRecptSur()
        RecptType1 = txtRecptType.Text
        ' Example: FinY 2007 with "Local Authority" hides the box; FinY 2007 with any type not
        ' listed in the Case shows it.
        If FinY = 2007 Or FinY = 2008 Then
            Select Case txtRecptType.Text
                Case "Co-operative Society", "Local Authority"
                    chkSurchargeCheck.Visible = False
                Case Else
                    chkSurchargeCheck.Visible = True
            End Select
        Else
            Select Case txtRecptType.Text
                Case "Non-Domestic Company", "Foreign Institution"
                    ' With formcode "26Q" these types leave the checkbox as it was, both Checked
                    ' and Visible.
                    If formcode <> "26Q" Then
                        chkSurchargeCheck.Checked = False
                        chkSurchargeCheck.Visible = True
                    End If
                Case "Offshore Fund"
                    If formcode <> "26Q" Then
                        chkSurchargeCheck.Checked = False
                        chkSurchargeCheck.Visible = True
                    End If
                ' Any other recipient type in these years gets an unchecked, hidden box.
                Case Else
                    chkSurchargeCheck.Checked = False
                    chkSurchargeCheck.Visible = False
            End Select
            ' Form 24Q hides the box after the Select. Example: FinY 2010, "Offshore Fund",
            ' formcode "24Q": the box is first unchecked and shown, then hidden here, and it ends
            ' unchecked and hidden.
            If formcode = "24Q" Then
                chkSurchargeCheck.Visible = False
            End If
        End If

    End Sub
End Class

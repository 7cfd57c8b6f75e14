Option Compare Text
Imports DataAccessLayer.ClsDLDataManager

' First page of the section 195 options and the option panel helpers, as frmOtherSectionCalculation has them.
Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ' Option panel of the section: texts and radios shown or hidden together (see SetOptionControlsVisible).
    Sub ControlVisible()
        SetOptionControlsVisible(Me, True)
    End Sub
    Sub ControlInVisible()
        SetOptionControlsVisible(Me, False)
    End Sub
    Sub RadioBFirstVisible()
        ShowRadioPage(Me, 1)
    End Sub
    Sub RadioBSecondVisible()
        ShowRadioPage(Me, 2)
    End Sub

    Sub Sec195First()
        ControlVisible()
        RadioBFirstVisible()

        ' Section 195 spans two pages. Only Increase is enabled here, and Sec195Second enables
        ' only Decrease, so the two buttons switch between the pages.
        btnDecrease.Enabled = False
        btnIncrease.Enabled = True

        tlslblSectionNo.Text = "Section 195"
        tlslblSectionName.Text = "(Payment of other sum to a non-resident)"

        pnl193OptionSelect.Height = 335
        pnl193OptionSelect.Width = 600
        pnl193OptionSelect.Enabled = True


        ' The x offsets 20, 40 and 60 give three indent levels for the nested explanatory texts.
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

        ' Radios sit at x 560 on the same y as the label they answer. Rows at y 145 and y 225 have
        ' no radio because their labels are headings for the indented rows below.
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

        ' The buttons at y 305 fit inside the 335-high panel set above. A lower panel height would
        ' clip them.
        btnDecrease.Location = New Point(515, 305)
        btnIncrease.Location = New Point(550, 305)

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

        ' A MasterOtherSectionHead row for code 195 must exist, because its columns are read
        ' straight after Read(). Labels 18 to 25 take texts 1 to 7 of 195, and labels 26 to 31
        ' take texts 1 to 6 of 195A.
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

        dr2 = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195A", "", "", "", "", False, ""))

        dr2.Read()
        Label26.Text = dr2("SectionText1")
        Label27.Text = dr2("SectionText2")
        Label28.Text = dr2("SectionText3")
        Label29.Text = dr2("SectionText4")
        Label30.Text = dr2("SectionText5")
        Label31.Text = dr2("SectionText6")

    End Sub

    ' Rows of the option panel are 18 pixels apart from y 35, as in frmFDICalculation.
    Function GetNewLocationForControl(ByVal ControlSeqence As Int16) As Int16
        Return CShort(35 + 18 * (ControlSeqence - 1))
    End Function

    Sub RearrangeSerialNumbers(ByVal firstIndex As Integer, ByRef serials As String)
        RenumberOptionSerials(pnl193OptionSelect, firstIndex, serials)
    End Sub
End Class

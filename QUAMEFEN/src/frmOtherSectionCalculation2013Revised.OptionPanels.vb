' Builds the option panel shown for one deduction section at a time, and is shared by the 195,
' 194I, 194J, K and 194LC routines. Each routine resets control visibility through a helper, then
' sets the header texts and the panel size. It then places fixed label and radio-button rows and
' fills the label texts from the MasterOtherSectionHead rows read through ClsDLDataManager. Extra
' rows are added only when the financial year, form code, section code or picked date pass the
' checks. Option Compare Text makes every string test here case-insensitive, so a form code of
' "27q" matches "27Q".
Option Compare Text

Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Lays out the longest panel, for section 195. It uses three master rows (195A, 195B, 195C)
    ''' and extra dividend rows whose placement depends on year and form.
    ''' </summary>
    Public Sub Sec195Second()
        ' The two visibility helpers run first, so the explicit hides below override whatever they
        ' showed.
        ControlVisible()
        RadioBSecondVisible()
        btnDecrease.Enabled = True
        btnIncrease.Enabled = False
        Label41.Visible = False
        RadioButton41.Visible = False
        Label42.Visible = False
        RadioButton42.Visible = False
        tlslblSectionNo.Text = "Section 195"
        tlslblSectionName.Text = "(Payment of other sum to a non-resident)"
        ' These are the base panel height and button row. Only the FY 2023+ 27Q branch below
        ' enlarges them by 30 pixels, to 365 and y=335, to fit the two dividend sub-rows.
        pnl193OptionSelect.Height = 335
        btnDecrease.Location = New Point(515, 305)
        btnIncrease.Location = New Point(550, 305)
        pnl193OptionSelect.Width = 600
        pnl193OptionSelect.Enabled = True
        ' Label rows step down 20 pixels from y=35. Indents of 20, 40 and 60 mark heading, item
        ' and sub-item levels, and the radio buttons all sit in the x=560 column beside their
        ' label.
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
        RadioButton21.Location = New Point(560, 35)
        RadioButton22.Location = New Point(560, 55)
        RadioButton23.Location = New Point(560, 75)
        RadioButton24.Location = New Point(560, 135)
        RadioButton25.Location = New Point(560, 155)
        RadioButton26.Location = New Point(560, 175)
        RadioButton27.Location = New Point(560, 195)
        RadioButton28.Location = New Point(560, 215)

        ' The branches are checked from most to least specific, because a 2023+ 27Q case would
        ' also satisfy the 2020+ test. Example: FY 2024, 27Q, "195" takes the first branch, while
        ' FY 2021, 27EQ takes the second and keeps the panel at 335.
        If gCurrentFinyear >= 2023 And gCurrentFormCode = "27Q" And cmbOtherSectionCode.Text = "195" Then
            pnl193OptionSelect.Height = 365
            btnDecrease.Location = New Point(515, 335)
            btnIncrease.Location = New Point(550, 335)
            ' Dividend heading j at 235 with sub-rows (i) and (ii) at 251 and 269. This pushes the
            ' Label29 to Label31 group down to 287 to 320, instead of 235 to 275 in the plain
            ' case.
            Label38.Location = New Point(20, 235)
            Label39.Location = New Point(40, 251)
            Label40.Location = New Point(40, 269)
            Label29.Location = New Point(20, 287)
            Label30.Location = New Point(40, 305)
            Label31.Location = New Point(40, 320)
            RadioButton38.Location = New Point(560, 251)
            RadioButton39.Location = New Point(560, 269)
            RadioButton29.Location = New Point(560, 305)
            RadioButton30.Location = New Point(560, 320)
        ElseIf gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And cmbOtherSectionCode.Text = "195" Then
            ' There is a single dividend row at 235, so the Label29 group starts 20 pixels lower
            ' at 255.
            Label38.Location = New Point(20, 235)
            Label29.Location = New Point(20, 255)
            Label30.Location = New Point(40, 272)
            Label31.Location = New Point(40, 290)
            RadioButton38.Location = New Point(560, 235)
            RadioButton29.Location = New Point(560, 272)
            RadioButton30.Location = New Point(560, 290)
        Else
            Label29.Location = New Point(20, 235)
            Label30.Location = New Point(40, 255)
            Label31.Location = New Point(40, 275)
            RadioButton29.Location = New Point(560, 255)
            RadioButton30.Location = New Point(560, 275)
        End If

        ' Heights of 50 to 70 overlap the 20-pixel row spacing, which leaves room for wrapped
        ' text. Later labels are drawn over the lower part of earlier ones.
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

        ' 195A supplies only SectionText7, for the panel heading in Label18.
        Dim dataread = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195A", "", "", "", "", False, ""))
        dataread.Read()
        Label18.Text = dataread.Item("SectionText7")
        dataread.Close()
        ' The 195B row fills Label19 to Label26 from SectionText1 to SectionText7 in order.
        ' Label22 is not part of this sequence.
        Dim dataread1 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195B", "", "", "", "", False, ""))
        dataread1.Read()
        Label19.Text = dataread1.Item("SectionText1")
        Label20.Text = dataread1.Item("SectionText2")
        Label21.Text = dataread1.Item("SectionText3")
        Label23.Text = dataread1.Item("SectionText4")
        Label24.Text = dataread1.Item("SectionText5")
        Label25.Text = dataread1.Item("SectionText6")
        Label26.Text = dataread1.Item("SectionText7")
        dataread1.Close()
        ' The 195C row continues with Label27 to Label31, taking SectionText1 to SectionText5.
        Dim dataread2 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195C", "", "", "", "", False, ""))
        dataread2.Read()
        Label27.Text = dataread2.Item("SectionText1")
        Label28.Text = dataread2.Item("SectionText2")
        Label29.Text = dataread2.Item("SectionText3")
        Label30.Text = dataread2.Item("SectionText4")
        Label31.Text = dataread2.Item("SectionText5")
        dataread2.Close()
        ' The same conditions as the layout branches above are used here. In the 2023+ 27Q case
        ' both blocks run, and the second one adds the (i) and (ii) sub-rows after the shared
        ' heading.
        If gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And cmbOtherSectionCode.Text = "195" Then
            Label38.Text = "j. Dividend income"
            Label38.Visible = True
            RadioButton38.Visible = True
        End If

        If gCurrentFinyear >= 2023 And gCurrentFormCode = "27Q" And cmbOtherSectionCode.Text = "195" Then
            Label38.Text = "j. Dividend income"
            Label38.Visible = True
            Label39.Text = " (i) Dividend income from IFSC unit"
            Label39.Visible = True
            RadioButton38.Visible = True
            Label40.Text = "(ii) Dividend income from other than IFSC unit"
            Label40.Visible = True
            RadioButton39.Visible = True
        End If

        ' This is called last, after every text and visibility for this layout has been set.
        Call RearrangeSerialNumbers(2, serialstring)


    End Sub
    ''' <summary>
    ''' Shows a two-row panel. Both label texts come from the 194I master row, and the three other
    ''' radio buttons are hidden.
    ''' </summary>
    Public Sub I1941()
        pnl193OptionSelect.Visible = True
        ' The panel is placed at the same fixed position as in the other two-row routines, after
        ' ControlInVisible clears the controls.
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
        pnl193OptionSelect.Visible = True
        tlslblSectionNo.Text = "Section 194I"
        tlslblSectionName.Text = "(Rent to a resident)"
        pnl193OptionSelect.Height = 225
        pnl193OptionSelect.Width = 500
        pnl193OptionSelect.Enabled = True
        Label18.Location = New Point(20, 35)
        Label19.Location = New Point(20, 55)
        ' The radio buttons sit at x=250, just past the 150-pixel label width.
        RadioButton1.Location = New Point(250, 35)
        RadioButton2.Location = New Point(250, 55)

        Label18.Height = 40
        Label18.Width = 150
        Label19.Height = 20
        Label19.Width = 150

        Dim dataread = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194I", "", "", "", "", False, ""))
        dataread.Read()
        Label18.Text = dataread.Item("SectionText1")
        Label19.Text = dataread.Item("SectionText2")
        dataread.Close()

    End Sub
    ''' <summary>
    ''' Shows a two-row panel with a wider layout of 700 by 150 and radio buttons at x=450. The
    ''' first label text depends on the financial year.
    ''' </summary>
    Public Sub I194J()
        pnl193OptionSelect.Visible = True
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
        pnl193OptionSelect.Visible = True
        tlslblSectionNo.Text = "Section 194J"
        tlslblSectionName.Text = "(Fees for professional or technical services to a resident)"
        pnl193OptionSelect.Height = 150
        pnl193OptionSelect.Width = 700
        pnl193OptionSelect.Enabled = True
        Label18.Location = New Point(20, 35)
        Label19.Location = New Point(20, 55)
        RadioButton1.Location = New Point(450, 35)
        RadioButton2.Location = New Point(450, 55)

        Label18.Height = 40
        Label18.Width = 200
        Label19.Height = 20
        Label19.Width = 200

        Dim dataread = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194J", "", "", "", "", False, ""))
        ' The reader is still opened and advanced in both branches, because Label19 always takes
        ' SectionText4.
        dataread.Read()

        ' From FY 2020 Label18 gets a fixed two-line text joined by vbCrLf in place of
        ' SectionText3. Label19 and its radio button move from y=55 down to 68 so the second line
        ' is not covered.
        If gCurrentFinyear >= 2020 Then
            Label18.Text = "If payee engaged in the business of operation of call center/ Royalty on sale, " & vbCrLf & "distribution or exhibition of cinematographic films/Fee for technical services"
            Label19.Top = 68
            RadioButton2.Top = 68
        Else
            Label18.Text = dataread.Item("SectionText3")
        End If
        Label19.Text = dataread.Item("SectionText4")

        dataread.Close()
    End Sub

    ''' <summary>
    ''' Shows a two-row panel filled from the "K" master row, using SectionText1 and SectionText2.
    ''' </summary>
    Public Sub KTCSK()
        pnl193OptionSelect.Visible = True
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
        pnl193OptionSelect.Visible = True
        tlslblSectionNo.Text = "Section K"
        tlslblSectionName.Text = "(Sale of jewellery and bullion or any other goods or providing any other service)"
        ' Same layout as the 194I panel, apart from the 700-pixel width.
        pnl193OptionSelect.Height = 225
        pnl193OptionSelect.Width = 700
        pnl193OptionSelect.Enabled = True
        Label18.Location = New Point(20, 35)
        Label19.Location = New Point(20, 55)
        RadioButton1.Location = New Point(250, 35)
        RadioButton2.Location = New Point(250, 55)

        Label18.Height = 40
        Label18.Width = 200
        Label19.Height = 20
        Label19.Width = 200

        Dim dataread = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "K", "", "", "", "", False, ""))
        dataread.Read()
        Label18.Text = dataread.Item("SectionText1")
        Label19.Text = dataread.Item("SectionText2")
        dataread.Close()
    End Sub

    ''' <summary>
    ''' Shows a two-row panel for 194LC, with a third row when both the year and the picked date
    ''' pass the check below.
    ''' </summary>
    Public Sub LC_194LC_2013()
        pnl193OptionSelect.Visible = True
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
        pnl193OptionSelect.Visible = True
        tlslblSectionNo.Text = "Section 194LC"
        tlslblSectionName.Text = "(Income by way of interest from Indian company engaged in certain business)"
        pnl193OptionSelect.Height = 225
        pnl193OptionSelect.Width = 500
        pnl193OptionSelect.Enabled = True
        Label18.Location = New Point(20, 35)
        Label19.Location = New Point(20, 55)
        RadioButton1.Location = New Point(250, 35)
        RadioButton2.Location = New Point(250, 55)

        Label18.Height = 40
        Label18.Width = 200
        Label19.Height = 20
        Label19.Width = 200

        Dim dataread = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LC", "", "", "", "", False, ""))
        dataread.Read()
        ' The texts start at SectionText2, not SectionText1, for this row.
        Label18.Text = dataread.Item("SectionText2")
        Label19.Text = dataread.Item("SectionText3")
        ' The string literal is converted to a Date for the comparison with the picker value.
        ' Because And does not short-circuit, the date is compared even when the year test fails.
        If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= "01-Jul-2023" Then
            Label20.Text = dataread.Item("SectionText4")
            ' When the third row is added, all three radio buttons move from x=250 to x=350 so
            ' they stay in one column. Label20 is widened to 250 pixels to reach just short of
            ' that column.
            RadioButton3.Location = New Point(350, 75)
            RadioButton1.Location = New Point(350, 35)
            RadioButton2.Location = New Point(350, 55)
            Label20.Width = 250
            Label20.Location = New Point(20, 75)
            Label20.Visible = True
            RadioButton3.Visible = True
        End If
        dataread.Close()
    End Sub

End Class

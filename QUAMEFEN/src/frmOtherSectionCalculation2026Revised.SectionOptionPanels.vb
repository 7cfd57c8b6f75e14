' Each public routine here reuses one option panel, pnl193OptionSelect, for one section. It sets
' the section number and name in the status labels, shows or hides a fixed pool of labels and
' radio buttons, then places and sizes them. Most label text is read from MasterOtherSectionHead
' rows through ClsDLDataManager, and a few labels get fixed text. Every routine shares the same
' controls, so the last one called sets the panel. Most routines first call ControlInVisible or
' ControlVisible to reset visibility before picking their own controls. Option Compare Text makes
' the string tests on form and section codes ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns the first child, in Controls collection order, whose Bounds contain the point, or
    ''' Nothing if none does. Bounds are in the panel's client coordinates, so the point must be
    ''' relative to the panel and not to the form. Where controls overlap, the one earlier in the
    ''' collection wins.
    ''' </summary>
    Private Function GetControlByPosition(panel As Panel, position As Point) As Control
        For Each ctrl As Control In panel.Controls
            If ctrl.Bounds.Contains(position) Then
                Return ctrl
            End If
        Next

        Return Nothing
    End Function
    ''' <summary>
    ''' Lays out the Section 195 options for a non-resident across three header rows, 195A, 195B and
    ''' 195C. From this layout only btnDecrease can be used, because btnIncrease is disabled.
    ''' </summary>
    Public Sub Sec195Second()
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
        ' The buttons sit 30 pixels above the panel's bottom edge. Here that is 335 minus 305, and
        ' the taller 2023 layout keeps the same gap with 365 minus 335.
        pnl193OptionSelect.Height = 335
        btnDecrease.Location = New System.Drawing.Point(515, 305)
        btnIncrease.Location = New System.Drawing.Point(550, 305)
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

        ' All radio buttons share x = 560. Each takes the y of the label it belongs to, and header
        ' labels such as Label21 at 95 get no button.
        RadioButton21.Location = New System.Drawing.Point(560, 35)
        RadioButton22.Location = New System.Drawing.Point(560, 55)
        RadioButton23.Location = New System.Drawing.Point(560, 75)
        RadioButton24.Location = New System.Drawing.Point(560, 135)
        RadioButton25.Location = New System.Drawing.Point(560, 155)
        RadioButton26.Location = New System.Drawing.Point(560, 175)
        RadioButton27.Location = New System.Drawing.Point(560, 195)
        RadioButton28.Location = New System.Drawing.Point(560, 215)

        ' Order matters here. A 2023-or-later 27Q return with code "393(2)-17" also meets the 2020
        ' test, so it must be checked first. For example, year 2024, 27Q gets the longer layout
        ' with IFSC sub-items, and year 2021, 27EQ gets only item J. VB's And evaluates every
        ' operand.
        If gCurrentFinyear >= 2023 And gCurrentFormCode = "27Q" And cmbOtherSectionCode.Text = "393(2)-17" Then
            pnl193OptionSelect.Height = 365
            btnDecrease.Location = New System.Drawing.Point(515, 335)
            btnIncrease.Location = New System.Drawing.Point(550, 335)

            Label38.Location = New System.Drawing.Point(20, 235)
            Label39.Location = New System.Drawing.Point(40, 251)
            Label40.Location = New System.Drawing.Point(40, 269)
            Label29.Location = New System.Drawing.Point(20, 287)
            Label30.Location = New System.Drawing.Point(40, 305)
            Label31.Location = New System.Drawing.Point(40, 320)

            ' RadioButton38 lines up with sub-item (i) at 251 and not with the Label38 heading at
            ' 235. RadioButton39 lines up with sub-item (ii).
            RadioButton38.Location = New System.Drawing.Point(560, 251)
            RadioButton39.Location = New System.Drawing.Point(560, 269)
            RadioButton29.Location = New System.Drawing.Point(560, 305)
            RadioButton30.Location = New System.Drawing.Point(560, 320)
        ElseIf gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And cmbOtherSectionCode.Text = "393(2)-17" Then
            Label38.Location = New System.Drawing.Point(20, 235)
            Label29.Location = New System.Drawing.Point(20, 255)
            Label30.Location = New System.Drawing.Point(40, 272)
            Label31.Location = New System.Drawing.Point(40, 290)

            RadioButton38.Location = New System.Drawing.Point(560, 235)
            RadioButton29.Location = New System.Drawing.Point(560, 272)
            RadioButton30.Location = New System.Drawing.Point(560, 290)
        Else
            ' Without item J, Label29 moves up to y = 235, the slot that Label38 takes in the
            ' other branches.
            Label29.Location = New System.Drawing.Point(20, 235)
            Label30.Location = New System.Drawing.Point(40, 255)
            Label31.Location = New System.Drawing.Point(40, 275)
            RadioButton29.Location = New System.Drawing.Point(560, 255)
            RadioButton30.Location = New System.Drawing.Point(560, 275)
        End If

        ' These sizes apply in every branch, whatever the positions chosen above.
        Label18.Height = 40 : Label18.Width = 500
        Label19.Height = 20 : Label19.Width = 450
        Label20.Height = 20 : Label20.Width = 450
        Label21.Height = 50 : Label21.Width = 550
        Label23.Height = 60 : Label23.Width = 550
        Label24.Height = 70 : Label24.Width = 450
        Label25.Height = 70 : Label25.Width = 450
        Label26.Height = 70 : Label26.Width = 450
        Label27.Height = 70 : Label27.Width = 450
        Label28.Height = 70 : Label28.Width = 450
        Label29.Height = 70 : Label29.Width = 450
        Label30.Height = 70 : Label30.Width = 450
        Label31.Height = 70 : Label31.Width = 450

        ' Only the first row is read, and the result of Read is not checked. So the code expects a
        ' row for each key, and reading a column with no row raises an exception. Each reader is
        ' closed before the next query opens one.
        Dim Rd195A As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195A", "", "", "", "", False, ""))
        Rd195A.Read()
        Label18.Text = Rd195A("SectionText7")
        Rd195A.Close()


        ' The 195B columns SectionText1 to SectionText7 fill Label19 to Label26 in order, passing
        ' over Label22. The text then continues from the 195C row into Label27 to Label31.
        Dim Rd195B As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195B", "", "", "", "", False, ""))
        Rd195B.Read()
        Label19.Text = Rd195B("SectionText1")
        Label20.Text = Rd195B("SectionText2")
        Label21.Text = Rd195B("SectionText3")
        Label23.Text = Rd195B("SectionText4")
        Label24.Text = Rd195B("SectionText5")
        Label25.Text = Rd195B("SectionText6")
        Label26.Text = Rd195B("SectionText7")
        Rd195B.Close()


        Dim Rd195C As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195C", "", "", "", "", False, ""))
        Rd195C.Read()
        Label27.Text = Rd195C("SectionText1")
        Label28.Text = Rd195C("SectionText2")
        Label29.Text = Rd195C("SectionText3")
        Label30.Text = Rd195C("SectionText4")
        Label31.Text = Rd195C("SectionText5")
        Rd195C.Close()
        ' For 2023-or-later 27Q returns, this block and the next both run. The next block sets
        ' Label38 again and adds the two IFSC sub-items with their buttons.
        If gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And cmbOtherSectionCode.Text = "393(2)-17" Then
            SetHtmlText(Label38, "J. Dividend income")
            Label38.Visible = True
            RadioButton38.Visible = True
        End If

        If gCurrentFinyear >= 2023 And gCurrentFormCode = "27Q" And cmbOtherSectionCode.Text = "393(2)-17" Then
            SetHtmlText(Label38, "J. Dividend income")
            Label38.Visible = True

            Label39.Text = " (i) Dividend income from IFSC unit"
            Label39.Visible = True
            RadioButton38.Visible = True

            Label40.Text = "(ii) Dividend income from other than IFSC unit"
            Label40.Visible = True
            RadioButton39.Visible = True
        End If
        ' Called last, after all visibility and text are settled for this layout.
        RearrangeSerialNumbers(2, serialstring)

    End Sub
    ''' <summary>
    ''' Section 194I panel with two options. Only Label18, Label19, RadioButton1 and RadioButton2
    ''' stay visible after the reset.
    ''' </summary>
    Public Sub I1941()
        pnl193OptionSelect.Visible = True
        pnl193OptionSelect.Location = New System.Drawing.Point(178, 41)
        ' The reset runs after the panel is shown, and the two label/button pairs are then shown
        ' again one by one.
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

        Label18.Location = New System.Drawing.Point(20, 35)
        Label19.Location = New System.Drawing.Point(20, 55)
        RadioButton1.Location = New System.Drawing.Point(250, 35)
        RadioButton2.Location = New System.Drawing.Point(250, 55)
        Label18.Height = 40 : Label18.Width = 150
        Label19.Height = 20 : Label19.Width = 150

        ' The first two text columns of the 194I row become the two option labels.
        Dim Rd194I As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194I", "", "", "", "", False, ""))
        Rd194I.Read()

        Label18.Text = Rd194I("SectionText1")
        Label19.Text = Rd194I("SectionText2")
        Rd194I.Close()
    End Sub
    ''' <summary>
    ''' Section 194J panel with two options on a wider, 700-pixel panel, with the buttons at x =
    ''' 450.
    ''' </summary>
    Public Sub I194J()
        pnl193OptionSelect.Visible = True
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
        pnl193OptionSelect.Visible = True
        tlslblSectionNo.Text = "Section 194J"
        tlslblSectionName.Text = "(Fees for professional or technical services to a resident)"
        pnl193OptionSelect.Height = 150
        pnl193OptionSelect.Width = 700
        pnl193OptionSelect.Enabled = True

        Label18.Location = New System.Drawing.Point(20, 35)
        Label19.Location = New System.Drawing.Point(20, 55)
        RadioButton1.Location = New System.Drawing.Point(450, 35)
        RadioButton2.Location = New System.Drawing.Point(450, 55)
        Label18.Height = 40 : Label18.Width = 200
        Label19.Height = 20 : Label19.Width = 200

        Dim Rd195I As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194J", "", "", "", "", False, ""))
        Rd195I.Read()
        ' From year 2020 on, Label18 gets fixed two-line text instead of SectionText3. Label19 and
        ' RadioButton2 drop from 55 to 68 so they clear the second line. For year 2019, the text
        ' comes from the database and Label19 stays at 55. SectionText4 fills Label19 in both
        ' cases.
        If Not gCurrentFinyear < 2020 Then
            Label18.Text = "If payee engaged in the business of operation of call center/ Royalty on sale, " & vbCrLf & "distribution or exhibition of cinematographic films/Fee for technical services"
            Label19.Top = 68
            RadioButton2.Top = 68
        Else
            Label18.Text = Rd195I("SectionText3")
        End If
        Label19.Text = Rd195I("SectionText4")
        Rd195I.Close()


    End Sub
    ''' <summary>
    ''' Section K panel with two options, filled from the first two text columns of the row keyed
    ''' "K".
    ''' </summary>
    Public Sub KTCSK()
        pnl193OptionSelect.Visible = True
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
        pnl193OptionSelect.Visible = True
        tlslblSectionNo.Text = "Section K"
        tlslblSectionName.Text = "(Sale of jewellery and bullion or any other goods or providing any other service)"
        pnl193OptionSelect.Height = 150
        pnl193OptionSelect.Width = 700
        pnl193OptionSelect.Enabled = True

        Label18.Location = New System.Drawing.Point(20, 35)
        Label19.Location = New System.Drawing.Point(20, 55)
        RadioButton1.Location = New System.Drawing.Point(450, 35)
        ' RadioButton2 sits at 58, three pixels below Label19 at 55.
        RadioButton2.Location = New System.Drawing.Point(450, 58)
        Label18.Height = 40 : Label18.Width = 200
        Label19.Height = 20 : Label19.Width = 200

        Dim Rd195I As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "K", "", "", "", "", False, ""))
        Rd195I.Read()

        Label18.Text = Rd195I("SectionText1")
        Label19.Text = Rd195I("SectionText2")

        Rd195I.Close()

    End Sub

    ''' <summary>
    ''' Section 194LC panel with two options, and a third option for later transactions.
    ''' </summary>
    Public Sub LC_194LC_2013()
        pnl193OptionSelect.Visible = True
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
        pnl193OptionSelect.Visible = True
        tlslblSectionNo.Text = "Section 194LC"
        tlslblSectionName.Text = "(Income by way of interest from Indian company engaged in certain business)"
        pnl193OptionSelect.Height = 225
        pnl193OptionSelect.Width = 500
        pnl193OptionSelect.Enabled = True

        Label18.Location = New System.Drawing.Point(20, 35)
        Label19.Location = New System.Drawing.Point(20, 55)
        RadioButton1.Location = New System.Drawing.Point(250, 35)
        RadioButton2.Location = New System.Drawing.Point(250, 55)
        Label18.Height = 40 : Label18.Width = 200
        Label19.Height = 20 : Label19.Width = 200

        Dim Rd194LC As OleDbDataReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LC", "", "", "", "", False, ""))
        Rd194LC.Read()
        ' The option labels use SectionText2 and SectionText3, not SectionText1.
        Label18.Text = Rd194LC("SectionText2")
        Label19.Text = Rd194LC("SectionText3")
        ' The third option needs both year 2023 or later and a DateTimePicker1 date on or after 1
        ' July 2023. When it appears, all three buttons move from x = 250 to 350. That clears
        ' Label20, which spans from 20 to 270 at its 250-pixel width.
        If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= CDate("01-Jul-2023") Then
            Label20.Text = Rd194LC("SectionText4")
            RadioButton3.Location = New System.Drawing.Point(350, 75)
            RadioButton1.Location = New System.Drawing.Point(350, 35)
            RadioButton2.Location = New System.Drawing.Point(350, 55)
            Label20.Width = 250
            Label20.Location = New System.Drawing.Point(20, 75)
            Label20.Visible = True
            RadioButton3.Visible = True
        End If
        Rd194LC.Close()
    End Sub

    ''' <summary>
    ''' Two-option panel whose section number comes from strSec. The y positions come from
    ''' GetNewLocationForControl for rows 1 and 2, so each label and its button share a row.
    ''' </summary>
    Public Sub New196BC_2024(ByVal strSec As String)
        pnl193OptionSelect.Visible = True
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
        pnl193OptionSelect.Visible = True
        tlslblSectionNo.Text = "Section " & strSec
        tlslblSectionName.Text = "(Income from units (including long-term capital gains on transfer of such units) to an offshore fund)"
        pnl193OptionSelect.Height = 125
        pnl193OptionSelect.Width = 600
        pnl193OptionSelect.Enabled = True

        Label18.Location = New System.Drawing.Point(20, GetNewLocationForControl(1))
        Label19.Location = New System.Drawing.Point(20, GetNewLocationForControl(2))
        RadioButton1.Location = New System.Drawing.Point(560, GetNewLocationForControl(1))
        RadioButton2.Location = New System.Drawing.Point(560, GetNewLocationForControl(2))
        ' Only "393(2)-12" and "393(2)-13" set the label text. Any other code leaves whatever text
        ' Label18 and Label19 held before. Only "393(2)-13" replaces the default section name set
        ' above.
        If strSec = "393(2)-12" Then
            SetHtmlText(Label18, "A.  Income from units referred to in section 115AB(1)")
            SetHtmlText(Label19, "B.  Long term capital gain referred to in section 115AB")

        ElseIf strSec = "393(2)-13" Then
            tlslblSectionName.Text = "(Income from foreign currency bonds or shares of Indian company)"
            SetHtmlText(Label18, "A. Income by way of interest/Dividend in respect of bonds or GDR referred to in section 115AC")
            SetHtmlText(Label19, "B. Long term capital gain referred to in section 115AC")
        End If
    End Sub
End Class

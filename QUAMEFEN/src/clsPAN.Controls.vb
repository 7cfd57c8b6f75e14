' Lays out the shared option panel pnl193OptionSelect for one tax section at a time. Each public
' method sets the section header labels, shows the Label/RadioButton pairs that section needs,
' hides the rest, places them at fixed coordinates and sizes the panel. Most option texts come
' from the MasterOtherSectionHead query keyed by a section code and read through getDataReader; a
' few are hard-coded. The choice of shown rows and their positions depends on gCurrentFinyear,
' gCurrentFormCode, cmbOtherSectionCode or DateTimePicker1. Each method first resets visibility
' through ControlInVisible or ControlVisible and only then turns on its own controls, so that
' order must be kept.
Option Compare Text
Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager

Partial Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Handed to RearrangeSerialNumbers as its second argument at the end of Sec195Second.
    ''' </summary>
    Private serialstring As String

    ''' <summary>
    ''' Controls 38 to 40 are the dividend-income rows that Sec195Second adds for later years;
    ''' Sec195Second hides 41 and 42.
    ''' </summary>
    Friend WithEvents RadioButton38 As System.Windows.Forms.RadioButton
    Friend WithEvents Label38 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton39 As System.Windows.Forms.RadioButton
    Friend WithEvents Label39 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label40 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label41 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadioButton41 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton42 As System.Windows.Forms.RadioButton
    Friend WithEvents Label42 As Telerik.WinControls.UI.RadLabel

    ''' <summary>
    ''' Returns the first child whose Bounds contain the point, or Nothing if none does; the point
    ''' must be in panel client coordinates, because Bounds are relative to the parent.
    ''' </summary>
    Private Function GetControlByPosition(panel As Panel, position As Point) As Control
        For Each c As Control In panel.Controls
            If c.Bounds.Contains(position) Then Return c
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Second page of the Section 195 options. The page has items up to Label31 and is reached by
    ''' the Increase button, which is why Increase is disabled here and Decrease is enabled.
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

        ' Default size; the 2023 Form 27Q branch below grows it by 30 px and moves both buttons
        ' down by the same 30 px (305 to 335) so they stay inside the panel.
        pnl193OptionSelect.Height = 335
        btnDecrease.Location = New Point(515, 305)
        btnIncrease.Location = New Point(550, 305)
        pnl193OptionSelect.Width = 600
        pnl193OptionSelect.Enabled = True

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
        ' The 2023 Form 27Q test must come before the 2020 test, because it is a subset of it; in
        ' the other order a 2023 Form 27Q return would get the shorter layout. Option Compare Text
        ' makes these string tests case-insensitive.
        If gCurrentFinyear >= 2023 And gCurrentFormCode = "27Q" And cmbOtherSectionCode.Text = "195" Then
            pnl193OptionSelect.Height = 365
            btnDecrease.Location = New Point(515, 335)
            btnIncrease.Location = New Point(550, 335)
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
            Label38.Location = New Point(20, 235)
            Label29.Location = New Point(20, 255)
            Label30.Location = New Point(40, 272)
            Label31.Location = New Point(40, 290)
            RadioButton38.Location = New Point(560, 235)
            RadioButton29.Location = New Point(560, 272)
            RadioButton30.Location = New Point(560, 290)
        Else
            ' Base layout with no dividend rows: Label29 takes the y=235 slot right after Label28.
            Label29.Location = New Point(20, 235)
            Label30.Location = New Point(40, 255)
            Label31.Location = New Point(40, 275)
            RadioButton29.Location = New Point(560, 255)
            RadioButton30.Location = New Point(560, 275)
        End If

        ' Sizes are the same in every branch; only the positions above differ.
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

        ' Each read takes only the first row and does not test Read's result, so every key (195A,
        ' 195B, 195C) is expected to have a row. Only SectionText7 is used from 195A.
        Dim objDR As OleDb.OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195A", "", "", "", "", False, ""))
        objDR.Read()
        Label18.Text = objDR("SectionText7")
        objDR.Close()
        ' SectionText1 to SectionText7 fill Label19 to Label26 in order, skipping Label22.
        Dim objDR1 As OleDb.OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195B", "", "", "", "", False, ""))
        objDR1.Read()
        Label19.Text = objDR1("SectionText1")
        Label20.Text = objDR1("SectionText2")
        Label21.Text = objDR1("SectionText3")
        Label23.Text = objDR1("SectionText4")
        Label24.Text = objDR1("SectionText5")
        Label25.Text = objDR1("SectionText6")
        Label26.Text = objDR1("SectionText7")
        objDR1.Close()
        ' SectionText1 to SectionText5 of 195C fill Label27 to Label31.
        Dim objDR2 As OleDb.OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "195C", "", "", "", "", False, ""))
        objDR2.Read()
        Label27.Text = objDR2("SectionText1")
        Label28.Text = objDR2("SectionText2")
        Label29.Text = objDR2("SectionText3")
        Label30.Text = objDR2("SectionText4")
        Label31.Text = objDR2("SectionText5")
        objDR2.Close()

        ' For a 2023 or later Form 27Q return both this block and the next run, because 2023 also
        ' meets the 2020 test; the second block then adds the two IFSC sub-rows under heading j.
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
        ' Called last, after all texts and visibility have been set for the page.
        RearrangeSerialNumbers(2, serialstring)

    End Sub

    ''' <summary>
    ''' Section 194I: two options (Label18/RadioButton1 and Label19/RadioButton2), with texts from
    ''' SectionText1 and SectionText2 of key 194I.
    ''' </summary>
    Public Sub I1941()

        pnl193OptionSelect.Visible = True
        pnl193OptionSelect.Location = New Point(178, 41)
        Me.ControlInVisible()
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
        RadioButton1.Location = New Point(250, 35)
        RadioButton2.Location = New Point(250, 55)
        Label18.Height = 40
        Label18.Width = 150
        Label19.Height = 20
        Label19.Width = 150
        ' Only the first row is read, so key 194I must return one.
        Dim objDR As OleDb.OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "194I", "", "", "", "", False, ""))
        objDR.Read()
        Label18.Text = objDR("SectionText1")
        Label19.Text = objDR("SectionText2")
        objDR.Close()

    End Sub
    ''' <summary>
    ''' Section 194J: two options in a wider, shorter panel (700 by 150) with the radio buttons at
    ''' x=450.
    ''' </summary>
    Public Sub I194J()

        pnl193OptionSelect.Visible = True
        pnl193OptionSelect.Location = New Point(178, 41)
        Me.ControlInVisible()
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
        Dim objDR As OleDb.OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "194J", "", "", "", "", False, ""))
        objDR.Read()
        ' From financial year 2020 on, the first option's text is fixed in code and spans two
        ' lines. Before 2020 it comes from SectionText3.
        If Not gCurrentFinyear < 2020 Then
            Label18.Text = "If payee engaged in the business of operation of call center/ Royalty on sale, " + vbCrLf + "distribution or exhibition of cinematographic films/Fee for technical services"
            ' Moves the second row 13 px down (from 55 to 68) to clear the second line of
            ' Label18's text.
            Label19.Top = 68
            RadioButton2.Top = 68
        Else
            Label18.Text = objDR("SectionText3")
        End If
        ' SectionText4 is used in both cases, so the reader is opened even when SectionText3 is
        ' not needed.
        Label19.Text = objDR("SectionText4")
        objDR.Close()

    End Sub

    ''' <summary>
    ''' Section K: same two-option layout as 194J, with texts from SectionText1 and SectionText2 of
    ''' key K.
    ''' </summary>
    Public Sub KTCSK()

        pnl193OptionSelect.Visible = True
        pnl193OptionSelect.Location = New Point(178, 41)
        Me.ControlInVisible()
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
        Label18.Location = New Point(20, 35)
        Label19.Location = New Point(20, 55)
        RadioButton1.Location = New Point(450, 35)
        ' Sits 3 px lower than Label19 at y=55.
        RadioButton2.Location = New Point(450, 58)
        Label18.Height = 40
        Label18.Width = 200
        Label19.Height = 20
        Label19.Width = 200
        Dim objDR As OleDb.OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "K", "", "", "", "", False, ""))
        objDR.Read()
        Label18.Text = objDR("SectionText1")
        Label19.Text = objDR("SectionText2")
        objDR.Close()
    End Sub
    ''' <summary>
    ''' Section 194LC: two options from SectionText2 and SectionText3, plus a third option when the
    ''' date condition below holds.
    ''' </summary>
    Public Sub LC_194LC_2013()
        pnl193OptionSelect.Visible = True
        pnl193OptionSelect.Location = New Point(178, 41)
        Me.ControlInVisible()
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
        Dim objDR As OleDb.OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "194LC", "", "", "", "", False, ""))
        objDR.Read()
        Label18.Text = objDR("SectionText2")
        Label19.Text = objDR("SectionText3")
        ' The string literal is converted to a Date at midnight, so any deduction date from 1 Jul
        ' 2023 on, including that day, qualifies. For example, FY 2023 with 15 Jul 2023 shows
        ' three options.
        If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= "01-Jul-2023" Then
            Label20.Text = objDR("SectionText4")
            ' With the third row, all three radio buttons move from x=250 to x=350 so they clear
            ' the wider Label20 (20 + 250 = 270).
            RadioButton3.Location = New Point(350, 75)
            RadioButton1.Location = New Point(350, 35)
            RadioButton2.Location = New Point(350, 55)
            Label20.Width = 250
            Label20.Location = New Point(20, 75)
            Label20.Visible = True
            RadioButton3.Visible = True
        End If
        ' Closed only after the conditional, because SectionText4 is read inside it.
        objDR.Close()

    End Sub
    ''' <summary>
    ''' Sections 196B and 196C share one two-option panel; strSec supplies the header number and
    ''' chooses the hard-coded texts, and no database read is made.
    ''' </summary>
    Public Sub New196BC_2024(ByVal strSec As String)

        pnl193OptionSelect.Visible = True
        pnl193OptionSelect.Location = New Point(178, 41)
        Me.ControlInVisible()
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
        ' Row y positions come from GetNewLocationForControl by row index, so labels and radio
        ' buttons on the same row get the same y.
        Label18.Location = New Point(20, GetNewLocationForControl(1))
        Label19.Location = New Point(20, GetNewLocationForControl(2))
        RadioButton1.Location = New Point(560, GetNewLocationForControl(1))
        RadioButton2.Location = New Point(560, GetNewLocationForControl(2))
        ' Option Compare Text makes this match case-insensitive. For a value other than 196B or
        ' 196C, the two labels keep whatever text they already held.
        If strSec = "196B" Then
            Label18.Text = "A.  Income from units referred to in section 115AB(1)"
            Label19.Text = "B.  Long term capital gain referred to in section 115AB"
        ElseIf strSec = "196C" Then
            Label18.Text = "A.  Income by way of interest/Dividend in respect of bonds or GDR referred to in section 115AC"
            Label19.Text = "B.  Long term capital gain referred to in section 115AC"
        End If


    End Sub


End Class

' Lays out the shared option panel pnl193OptionSelect for one tax section at a time. Each routine
' sets the status-strip section number and name, positions and sizes labels and radio buttons, and
' fills label text either from MasterOtherSectionHead rows read through ClsDLDataManager by a
' section key or from fixed strings. Most routines first call ControlInVisible and then show only
' the rows they use, while Sec195Second starts from ControlVisible and RadioBSecondVisible. Layout
' choices depend on gCurrentFinyear, gCurrentFormCode and cmbOtherSectionCode. Option Compare Text
' makes all string comparisons here, such as "27Q" or "393(2)-17", case-insensitive.
Option Compare Text

Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns the first child of panel, in Controls collection order, whose Bounds contain
    ''' position, or Nothing if none does. Bounds are in the panel's client coordinates, so position
    ''' must be too, and where controls overlap the earlier one in the collection wins.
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
    ''' Builds the Section 195 option page. Rows step 20 px apart from y 35, labels sit at x 20, 40
    ''' or 60 as indent tiers, and each selectable row gets a radio button at x 560 on the same y.
    ''' Label21 and Label23 get no button, so they act as headings. The panel is 600 wide and the
    ''' step buttons sit 30 px above its bottom edge.
    ''' </summary>
    Public Sub Sec195Second()
        ControlVisible()
        RadioBSecondVisible()
        ' Only decreasing is offered from this page; btnIncrease stays disabled.
        btnDecrease.Enabled = True
        btnIncrease.Enabled = False
        Label41.Visible = False
        RadioButton41.Visible = False
        Label42.Visible = False
        RadioButton42.Visible = False
        tlslblSectionNo.Text = "Section 195"
        tlslblSectionName.Text = "(Payment of other sum to a non-resident)"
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

        ' Branch order matters because the 2020 test also matches year 2023 or later with form
        ' 27Q. For example, year 2024 with 27Q takes this branch, but year 2024 with 27EQ falls to
        ' the ElseIf. Year 2019 with either form goes to Else.
        If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q") And cmbOtherSectionCode.Text = "393(2)-17" Then

            ' The panel grows by 30 px to 365, and the step buttons move down the same 30 px to
            ' 335, to fit the two dividend sub-rows.
            pnl193OptionSelect.Height = 365
            btnDecrease.Location = New Point(515, 335)
            btnIncrease.Location = New Point(550, 335)
            Label38.Location = New Point(20, 235)
            Label39.Location = New Point(40, 251)
            Label40.Location = New Point(40, 269)

            Label29.Location = New Point(20, 287)
            Label30.Location = New Point(40, 305)
            Label31.Location = New Point(40, 320)

            ' RadioButton38 lines up with Label39 at y 251, not with heading Label38 at 235. So
            ' buttons 38 and 39 select sub-rows (i) and (ii).
            RadioButton38.Location = New Point(560, 251)
            RadioButton39.Location = New Point(560, 269)

            RadioButton29.Location = New Point(560, 305)
            RadioButton30.Location = New Point(560, 320)

        ElseIf gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And cmbOtherSectionCode.Text = "393(2)-17" Then
            ' A single dividend row at y 235 pushes the Label29 group down by 20 px compared with
            ' the Else layout. Here RadioButton38 sits on the Label38 row itself.
            Label38.Location = New Point(20, 235)

            Label29.Location = New Point(20, 255)
            Label30.Location = New Point(40, 272)
            Label31.Location = New Point(40, 290)

            RadioButton38.Location = New Point(560, 235)

            RadioButton29.Location = New Point(560, 272)
            RadioButton30.Location = New Point(560, 290)
        Else
            ' With no dividend row, heading Label29 takes y 235 and its two options follow at 255
            ' and 275.
            Label29.Location = New Point(20, 235)
            Label30.Location = New Point(40, 255)
            Label31.Location = New Point(40, 275)

            RadioButton29.Location = New Point(560, 255)
            RadioButton30.Location = New Point(560, 275)
        End If

        ' Heights exceed the 20 px row spacing for most labels, so label bounds overlap
        ' vertically. Only the text origin follows the Location values above.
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

        ' Label18 takes SectionText7 of the 195A row, not SectionText1.
        Dim aDr As OleDb.OleDbDataReader
        aDr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195A", "", "", "", "", False, ""))
        aDr.Read()
        Me.Label18.Text = aDr.Item("SectionText7")
        aDr.Close()

        Dim aDr1 As OleDb.OleDbDataReader
        ' Fields SectionText1 to SectionText7 of the 195B row fill Label19, Label20, Label21 and
        ' Label23 to Label26 in order. Label22 is skipped.
        aDr1 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195B", "", "", "", "", False, ""))
        aDr1.Read()
        Me.Label19.Text = aDr1.Item("SectionText1")
        Me.Label20.Text = aDr1.Item("SectionText2")
        Me.Label21.Text = aDr1.Item("SectionText3")
        Me.Label23.Text = aDr1.Item("SectionText4")
        Me.Label24.Text = aDr1.Item("SectionText5")
        Me.Label25.Text = aDr1.Item("SectionText6")
        Me.Label26.Text = aDr1.Item("SectionText7")
        aDr1.Close()

        Dim aDr2 As OleDb.OleDbDataReader
        ' The 195C row continues the sequence: SectionText1 to SectionText5 go to Label27 through
        ' Label31.
        aDr2 = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "195C", "", "", "", "", False, ""))
        aDr2.Read()
        Me.Label27.Text = aDr2.Item("SectionText1")
        Me.Label28.Text = aDr2.Item("SectionText2")
        Me.Label29.Text = aDr2.Item("SectionText3")
        Me.Label30.Text = aDr2.Item("SectionText4")
        Me.Label31.Text = aDr2.Item("SectionText5")
        aDr2.Close()

        ' Repeats the ElseIf condition of the layout branch to show the single dividend row. For
        ' year 2023 or later with 27Q, this block and the next one both run, and the next one adds
        ' the two sub-rows.
        If gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And cmbOtherSectionCode.Text = "393(2)-17" Then
            SetHtmlText(Label38, "J. Dividend income")
            Label38.Visible = True
            RadioButton38.Visible = True
        End If

        If gCurrentFinyear >= 2023 And gCurrentFormCode = "27Q" And cmbOtherSectionCode.Text = "393(2)-17" Then
            SetHtmlText(Label38, "J. Dividend income")
            Label38.Visible = True

            ' These sub-row texts are fixed strings rather than database fields.
            Label39.Text = " (i) Dividend income from IFSC unit"
            Label39.Visible = True
            RadioButton38.Visible = True

            Label40.Text = "(ii) Dividend income from other than IFSC unit"
            Label40.Visible = True
            RadioButton39.Visible = True
        End If

        ' Runs last, after every label text and visibility for this page has been set.
        RearrangeSerialNumbers(2, serialstring)

    End Sub
    ''' <summary>
    ''' Two-option page for Section 194I, with both texts taken from SectionText1 and SectionText2
    ''' of the 194I row. Buttons sit at x 250, just right of the 150 px wide labels that start at x
    ''' 20.
    ''' </summary>
    Public Sub I1941()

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

        Dim aDr As OleDb.OleDbDataReader
        aDr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194I", "", "", "", "", False, ""))
        aDr.Read()
        Me.Label18.Text = aDr.Item("SectionText1")
        Me.Label19.Text = aDr.Item("SectionText2")
        aDr.Close()

    End Sub
    ''' <summary>
    ''' Two-option page for Section 194J on a 700 px panel, with buttons at x 450.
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

        Dim aDr As OleDb.OleDbDataReader
        aDr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194J", "", "", "", "", False, ""))
        aDr.Read()

        ' From year 2020 on, Label18 gets a fixed two-line text (split by vbCrLf) instead of
        ' SectionText3. Label19 and its button then drop from y 55 to 68 to clear the extra line.
        ' Before 2020 they keep y 55.
        If gCurrentFinyear >= 2020 Then
            Me.Label18.Text = "If payee engaged in the business of operation of call center/ " &
                "Royalty on sale, " & vbCrLf & "distribution or exhibition of cinematographic films/Fee for technical services"
            Me.Label19.Top = 68
            Me.RadioButton2.Top = 68
        Else
            Me.Label18.Text = aDr.Item("SectionText3")
        End If


        ' Label19 reads SectionText4 in both branches, so the reader has to stay open until after
        ' this line.
        Me.Label19.Text = aDr.Item("SectionText4")
        aDr.Close()

    End Sub
    ''' <summary>
    ''' Two-option page for section K, filled from SectionText1 and SectionText2 of the K row.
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
        pnl193OptionSelect.Height = 150

        pnl193OptionSelect.Width = 700
        pnl193OptionSelect.Enabled = True
        Label18.Location = New Point(20, 35)
        Label19.Location = New Point(20, 55)

        RadioButton1.Location = New Point(450, 35)
        ' RadioButton2 is placed at y 58, 3 px below Label19 at 55.
        RadioButton2.Location = New Point(450, 58)

        Label18.Height = 40
        Label18.Width = 200
        Label19.Height = 20
        Label19.Width = 200

        Dim aDr As OleDb.OleDbDataReader
        aDr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "K", "", "", "", "", False, ""))
        aDr.Read()
        Me.Label18.Text = aDr.Item("SectionText1")
        Me.Label19.Text = aDr.Item("SectionText2")
        aDr.Close()

    End Sub
    ''' <summary>
    ''' Page for Section 194LC, with two options from SectionText2 and SectionText3 of the 194LC row
    ''' and a third option only under the condition below.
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

        Dim aDr As OleDb.OleDbDataReader
        aDr = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194LC", "", "", "", "", False, ""))
        aDr.Read()
        Me.Label18.Text = aDr.Item("SectionText2")
        Me.Label19.Text = aDr.Item("SectionText3")

        ' Both tests must hold: the financial year is 2023 or later, and the DateTimePicker1 date
        ' is on or after the cut-off in the code. A 2023 year with an earlier picker date keeps
        ' the two-option layout with buttons at x 250.
        If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= CDate("01-Jul-2023") Then
            Me.Label20.Text = aDr.Item("SectionText4")

            ' Buttons shift from x 250 to 350 because Label20, starting at x 20 with width 250,
            ' reaches x 270 and would run under a button left at 250.
            Me.RadioButton3.Location = New Point(350, 75)
            Me.RadioButton1.Location = New Point(350, 35)
            Me.RadioButton2.Location = New Point(350, 55)

            Me.Label20.Width = 250
            Me.Label20.Location = New Point(20, 75)
            Me.Label20.Visible = True
            Me.RadioButton3.Visible = True
        End If

        ' The reader is closed only after the optional SectionText4 read, so the third option can
        ' still use it.
        aDr.Close()

    End Sub
    ''' <summary>
    ''' Two-option page whose section number shown in the status strip is the strSec passed in. Row
    ''' y positions come from GetNewLocationForControl(1) and (2), and the labels and buttons share
    ''' those values so each button lines up with its label. No database row is read here.
    ''' </summary>
    Public Sub New196BC_2024(strSec As String)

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
        tlslblSectionNo.Text = "Section " & strSec
        tlslblSectionName.Text = "(Income from units (including long-term capital gains on transfer of such units) to an offshore fund)"
        pnl193OptionSelect.Height = 125

        pnl193OptionSelect.Width = 600
        pnl193OptionSelect.Enabled = True
        Label18.Location = New Point(20, GetNewLocationForControl(1))
        Label19.Location = New Point(20, GetNewLocationForControl(2))

        RadioButton1.Location = New Point(560, GetNewLocationForControl(1))
        RadioButton2.Location = New Point(560, GetNewLocationForControl(2))

        ' Only "393(2)-12" and "393(2)-13" set label text. Any other strSec leaves Label18 and
        ' Label19 with whatever text they already held.
        If strSec = "393(2)-12" Then
            SetHtmlText(Label18, "A.  Income from units referred to in section 115AB(1)")
            SetHtmlText(Label19, "B.  Long term capital gain referred to in section 115AB")
        ElseIf strSec = "393(2)-13" Then
            SetHtmlText(Label18, "A. Income by way of interest/Dividend in respect of bonds or GDR referred to in section 115AC")
            SetHtmlText(Label19, "B. Long term capital gain referred to in section 115AC")
        End If

    End Sub

End Class

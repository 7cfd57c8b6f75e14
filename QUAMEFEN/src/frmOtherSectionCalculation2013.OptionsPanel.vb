' Turns the section-selection button into an options panel tailored to the section code chosen in
' cmbOtherSectionCode. Text comparison is case-insensitive here, so the string matches below, such
' as "194A", "194LC" and "K", also match lower-case input. The click handler runs these steps in
' order: it disables the surrounding controls, clears every option caption and places the panel.
' It then branches on the code. Some branches lay out label and radio-button rows directly, some
' fill label text from rows of MasterOtherSectionHead through a data reader, and others hand the
' whole layout to a helper. Any exception from any branch, including the helpers, is reported and
' logged in one place.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The panel is brought to the front and the rate group and command bar are disabled before any
    ''' branching. Nothing in this handler re-enables them, so they stay disabled after every
    ''' branch, including a code that matches no case.
    ''' </summary>
    Private Sub btnOtherSelOption_Click(sender As Object, e As EventArgs) Handles btnOtherSelOption.Click
        Try

            GroupBox1.SendToBack()
            pnl193OptionSelect.BringToFront()
            ' ControlInVisible runs here once for every code, and most branches call it again
            ' before they set their own visibility.
            ControlInVisible()
            grpOtherRateTaxDeduction.Enabled = False
            RadCommandBar1.Enabled = False

            ' All 25 listed radio captions are blanked before the branch is chosen, so no caption
            ' from an earlier use of the panel carries into the new section. Their Checked states
            ' are not touched, and the "195" branch relies on that.
            RadioButton1.Text = ""
            RadioButton2.Text = ""
            RadioButton3.Text = ""
            RadioButton4.Text = ""
            RadioButton5.Text = ""
            RadioButton6.Text = ""
            RadioButton7.Text = ""
            RadioButton8.Text = ""
            RadioButton9.Text = ""
            RadioButton10.Text = ""
            RadioButton21.Text = ""
            RadioButton22.Text = ""
            RadioButton23.Text = ""
            RadioButton24.Text = ""
            RadioButton25.Text = ""
            RadioButton26.Text = ""
            RadioButton27.Text = ""
            RadioButton28.Text = ""
            RadioButton29.Text = ""
            RadioButton30.Text = ""
            RadioButton37.Text = ""
            RadioButton38.Text = ""
            RadioButton39.Text = ""
            RadioButton41.Text = ""
            RadioButton42.Text = ""

            ' These are the default placement and border. Only the "193" branch moves the panel up
            ' to y 41; the other inline branches leave it at y 91.
            pnl193OptionSelect.BringToFront()
            pnl193OptionSelect.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
            pnl193OptionSelect.Location = New Point(178, 91)

            ' The reader is assigned only in the "193" and "194C" branches, and each of those
            ' branches closes it before leaving.
            Dim oledbReader As OleDb.OleDbDataReader
            ' A code that matches no case leaves the panel with blank captions at the default
            ' location, with the rate group and command bar still disabled.
            Select Case cmbOtherSectionCode.Text
                ' Two-row layout: Label18 and Label19 pair with RadioButton1 and RadioButton2, and
                ' the third to fifth options and Labels 20, 21 and 23 to 25 are hidden. Label18 is
                ' 40 high, so it can take two lines.
                Case "193"
                    ControlInVisible()
                    pnl193OptionSelect.Visible = True
                    pnl193OptionSelect.Enabled = True
                    pnl193OptionSelect.Location = New Point(178, 41)
                    Label20.Visible = False
                    Label21.Visible = False
                    Label23.Visible = False
                    Label24.Visible = False
                    Label25.Visible = False
                    Label18.Visible = True
                    Label19.Visible = True
                    RadioButton4.Visible = False
                    RadioButton5.Visible = False
                    RadioButton3.Visible = False


                    pnl193OptionSelect.Visible = True
                    tlslblSectionNo.Text = "Section 193"
                    tlslblSectionName.Text = "(Interest On securities To a resident)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True
                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)
                    RadioButton1.Location = New Point(300, 35)
                    RadioButton2.Location = New Point(300, 55)
                    Label18.Height = 40
                    Label18.Width = 250
                    Label19.Height = 20
                    Label19.Width = 250

                    ' The row is read before HasRows is tested. The label texts come from the
                    ' SectionText1 and SectionText4 columns, not from consecutive columns.
                    oledbReader = DataAccessLayer.ClsDLDataManager.getDataReader("Select * from MasterOtherSectionHead where Section1 = '193'")
                    oledbReader.Read()
                    If oledbReader.HasRows Then
                        Label18.Text = oledbReader("SectionText1")
                        Label19.Text = oledbReader("SectionText4")
                    End If
                    oledbReader.Close()
                ' This is the same two-row layout as 193, but the label texts are not loaded from
                ' the table in this branch, and the radios sit further right at x 350.
                Case "194"
                    ControlInVisible()
                    pnl193OptionSelect.Visible = True
                    Label23.Visible = False
                    Label24.Visible = False
                    Label25.Visible = False
                    Label20.Visible = False
                    Label21.Visible = False
                    RadioButton3.Visible = False
                    RadioButton4.Visible = False
                    RadioButton5.Visible = False
                    tlslblSectionNo.Text = "Section 194"
                    ' Year 2024 from quarter 3 onward, and every later year, gets the buy-back
                    ' wording; earlier periods keep the resident-dividend wording.
                    If (gCurrentQuarter >= 3 And gCurrentFinyear = 2024) Or gCurrentFinyear > 2024 Then
                        tlslblSectionName.Text = "(Dividend or deemed dividend on buy back of shares referred to in section 2(22)(f))"
                    Else
                        tlslblSectionName.Text = "(Dividend to a resident)"
                    End If
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True
                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)
                    RadioButton1.Location = New Point(350, 35)
                    RadioButton2.Location = New Point(350, 55)
                    Label18.Height = 20
                    Label18.Width = 300
                    Label19.Height = 20
                    Label19.Width = 250
                ' This uses the same geometry as the 194 layout, with fixed captions and no
                ' database read.
                Case "194A"
                    ControlInVisible()
                    pnl193OptionSelect.Visible = True
                    Label20.Visible = False
                    Label21.Visible = False
                    Label23.Visible = False
                    Label24.Visible = False
                    Label25.Visible = False
                    RadioButton3.Visible = False
                    RadioButton4.Visible = False
                    RadioButton5.Visible = False
                    tlslblSectionNo.Text = "Section 194A"
                    tlslblSectionName.Text = "(Interest other than interest on securities to a resident)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True
                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)
                    RadioButton1.Location = New Point(350, 35)
                    RadioButton2.Location = New Point(350, 55)
                    Label18.Height = 20
                    Label18.Width = 300
                    Label19.Height = 20
                    Label19.Width = 250
                ' Three-row layout: Label20 and RadioButton3 become visible at y 75. Label21 is
                ' positioned at y 125 but stays hidden. Labels 18 to 20 are narrowed to 200 so the
                ' radios fit at x 250.
                Case "194C"
                    ControlInVisible()
                    Label23.Visible = False
                    Label24.Visible = False
                    Label25.Visible = False
                    Label20.Visible = True
                    Label18.Visible = True
                    Label19.Visible = True
                    Label21.Visible = False
                    RadioButton3.Visible = True
                    RadioButton4.Visible = False
                    RadioButton5.Visible = False
                    pnl193OptionSelect.BringToFront()
                    pnl193OptionSelect.Visible = True
                    tlslblSectionNo.Text = "Section 194C"
                    tlslblSectionName.Text = "(Payment to a resident contractor/sub-contractor)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True
                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)
                    Label20.Location = New Point(20, 75)
                    Label21.Location = New Point(20, 125)
                    RadioButton1.Location = New Point(250, 35)
                    RadioButton2.Location = New Point(250, 55)
                    RadioButton3.Location = New Point(250, 75)
                    Label18.Height = 40
                    Label18.Width = 200
                    Label19.Height = 20
                    Label19.Width = 200
                    Label20.Height = 20
                    Label20.Width = 200
                    oledbReader = DataAccessLayer.ClsDLDataManager.getDataReader(DataAccessLayer.ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194C", "", "", "", "", False, ""))
                    ' The Finally closes the reader even when Read or a column lookup throws. That
                    ' exception then reaches the outer Catch.
                    Try
                        oledbReader.Read()
                        Label18.Text = oledbReader("SectionText1")
                        Label19.Text = oledbReader("SectionText2")
                        Label20.Text = oledbReader("SectionText3")
                    Finally
                        oledbReader.Close()
                    End Try
                ' The labels are widened to 375 and the radios pushed to x 425, which suggests
                ' longer captions for this section.
                Case "194D"
                    ControlInVisible()
                    pnl193OptionSelect.Visible = True
                    Label23.Visible = False
                    Label24.Visible = False
                    Label25.Visible = False
                    Label20.Visible = False
                    Label21.Visible = False
                    RadioButton3.Visible = False
                    RadioButton4.Visible = False
                    RadioButton5.Visible = False
                    pnl193OptionSelect.BringToFront()
                    tlslblSectionNo.Text = "Section 194D"
                    tlslblSectionName.Text = "(Insurance commission to a resident)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True
                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)
                    RadioButton1.Location = New Point(425, 35)
                    RadioButton2.Location = New Point(425, 55)
                    Label18.Height = 20
                    Label18.Width = 375
                    Label19.Height = 20
                    Label19.Width = 375
                ' The labels are narrowed to 150 with the radios at x 250, the tightest of the
                ' two-row layouts.
                Case "194H"
                    ControlInVisible()
                    pnl193OptionSelect.Visible = True
                    Label23.Visible = False
                    Label24.Visible = False
                    Label25.Visible = False
                    Label20.Visible = False
                    Label21.Visible = False
                    RadioButton3.Visible = False
                    RadioButton4.Visible = False
                    RadioButton5.Visible = False
                    pnl193OptionSelect.BringToFront()
                    tlslblSectionNo.Text = "Section 194H"
                    tlslblSectionName.Text = "(Commission or brokerage to a resident)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True
                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)
                    RadioButton1.Location = New Point(250, 35)
                    RadioButton2.Location = New Point(250, 55)
                    Label18.Height = 20
                    Label18.Width = 150
                    Label19.Height = 20
                    Label19.Width = 150
                ' The whole 194I layout comes from I1941; none of the per-branch visibility or
                ' sizing here runs for it.
                Case "194I"
                    I1941()
                Case "194J"
                    ' Both conditions must hold for I194J. For example, year 2017 with a date of
                    ' 15 Jun 2017 goes to I194J. Year 2017 dated 31 May 2017, or year 2016 with
                    ' any date, gets the older two-row layout below.
                    If gCurrentFinyear > 2016 And DateTimePicker1.Value.Date >= CDate("01/Jun/2017") Then
                        I194J()
                    Else
                        ControlInVisible()
                        pnl193OptionSelect.BringToFront()
                        pnl193OptionSelect.Visible = True
                        Label23.Visible = False
                        Label24.Visible = False
                        Label25.Visible = False
                        Label20.Visible = False
                        Label21.Visible = False
                        RadioButton3.Visible = False
                        RadioButton4.Visible = False
                        RadioButton5.Visible = False
                        tlslblSectionNo.Text = "Section 194J"
                        tlslblSectionName.Text = "(Fees for professional or technical services to a resident)"
                        pnl193OptionSelect.Height = 200
                        pnl193OptionSelect.Width = 500
                        pnl193OptionSelect.Enabled = True
                        Label18.Location = New Point(20, 35)
                        Label19.Location = New Point(20, 55)
                        RadioButton1.Location = New Point(350, 35)
                        RadioButton2.Location = New Point(350, 55)
                        Label18.Height = 20
                        Label18.Width = 300
                        Label19.Height = 20
                        Label19.Width = 250
                    End If
                Case "195"
                    ' This tests 23 buttons (1–10, 21–30, 37–39). Because Checked survives the
                    ' caption clearing above, the outcome depends on choices left from earlier use
                    ' of the panel.
                    If RadioButton1.Checked = False And RadioButton2.Checked = False _
                       And RadioButton3.Checked = False And RadioButton4.Checked = False _
                       And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False _
                       And RadioButton8.Checked = False And RadioButton9.Checked = False _
                       And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False _
                       And RadioButton23.Checked = False And RadioButton24.Checked = False _
                       And RadioButton25.Checked = False And RadioButton26.Checked = False _
                       And RadioButton27.Checked = False And RadioButton28.Checked = False _
                       And RadioButton29.Checked = False And RadioButton30.Checked = False And RadioButton37.Checked = False _
                       And RadioButton38.Checked = False And RadioButton39.Checked = False Then
                        ' Both branches reset the paging buttons the same way: Decrease is off and
                        ' Increase is on, then RadioBFirstVisible and Sec195First run.
                        btnDecrease.Enabled = False
                        btnIncrease.Enabled = True
                        pnl193OptionSelect.BringToFront()
                        pnl193OptionSelect.Visible() = True
                        RadioBFirstVisible()
                        Sec195First()
                    Else
                        pnl193OptionSelect.BringToFront()
                        pnl193OptionSelect.Visible() = True
                        btnDecrease.Enabled = False
                        btnIncrease.Enabled = True
                        pnl193OptionSelect.Visible() = True
                        RadioBFirstVisible()
                        Sec195First()
                        ' This inner test covers only buttons 1–10 and 37. It fires when the
                        ' remembered choice is among 21–30, 38 or 39, and then raises
                        ' btnIncrease's Click handler once as if the user had pressed it.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False _
                 And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False _
                 And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False _
                 And RadioButton9.Checked = False And RadioButton10.Checked = False _
                 And RadioButton37.Checked = False Then btnIncrease.PerformClick()

                    End If
                ' Both codes share one helper, which is given the code text to tell them apart.
                Case "196B", "196C"
                    New196BC_2024(cmbOtherSectionCode.Text)
                ' Because of Option Compare Text, a lower-case "k" also selects KTCSK.
                Case "K"
                    KTCSK()
                ' The 194LC layout is delegated entirely to LC_194LC_2013.
                Case "194LC"
                    LC_194LC_2013()
            End Select

        Catch ex As Exception
            ' Controls changed before the failure keep their new state, since nothing here
            ' restores them. The user sees getErrorMsg, and the exception itself goes to the log.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub



End Class

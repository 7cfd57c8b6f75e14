' Shows and lays out the shared option panel for the TDS section picked in cmbOtherSectionCode
' when the select-option button is clicked. The handler first does setup common to every code: it
' hides other controls, enables the rate group, disables the command bar and blanks the radio
' captions. A Select Case on the section code then shows the panel, sets the section number and
' name in the tool strip, and places Label18–Label21 beside RadioButton1–RadioButton3 for that
' section. Captions come from the MasterOtherSectionHead table or are left as they were. Some
' codes hand off to routines such as I194J, Sec195First or New196BC_2024. Option Compare Text
' makes every Select Case match case-insensitive, so a code typed as "k" still reaches the "K"
' branch.
Option Compare Text

Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Click handler for btnOtherSelOption; any exception in the steps below is caught, shown
    ''' through getErrorMsg and logged, so the form never sees it.
    ''' </summary>
    Private Sub btnOtherSelOption_Click(sender As Object, e As EventArgs) Handles btnOtherSelOption.Click

        Try

            GroupBox1.SendToBack()
            pnl193OptionSelect.BringToFront()
            ControlInVisible()
            grpOtherRateTaxDeduction.Enabled = True
            ' The command bar stays disabled while the panel is open; if an exception is raised
            ' further down, the changes already made here remain in place.
            RadCommandBar1.Enabled = False

            ' Only the captions are cleared; Checked states are left alone, so an earlier
            ' selection survives for the Case "393(2)-17" tests below, and the option wording
            ' comes from the labels instead.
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

            ' Default placement used by every branch that does not move the panel; only the "1019"
            ' branch moves it up, from y 91 to y 41.
            pnl193OptionSelect.BringToFront()
            pnl193OptionSelect.BorderStyle = BorderStyle.Fixed3D
            pnl193OptionSelect.Location = New System.Drawing.Point(178, 91)

            ' There is no Case Else, so a code not listed gets only the setup above, and the empty
            ' "393(1)-6(iii).D(a)" case does nothing more, because VB cases never fall through.
            Select Case cmbOtherSectionCode.Text

                ' Section 193 layout: two options, with captions read from MasterOtherSectionHead,
                ' SectionText1 for the first and SectionText4 for the second.
                Case "1019", "393(1)-5(i)"

                    ControlInVisible()
                    Dim rs As OleDb.OleDbDataReader
                    pnl193OptionSelect.Visible = True
                    pnl193OptionSelect.Enabled = True
                    pnl193OptionSelect.Location = New System.Drawing.Point(178, 41)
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
                    Label18.Location = New System.Drawing.Point(20, 35)
                    Label19.Location = New System.Drawing.Point(20, 55)
                    ' X 300 puts the radio buttons just past the 250-wide labels that start at x
                    ' 20, which end at x 270.
                    RadioButton1.Location = New System.Drawing.Point(300, 35)
                    RadioButton2.Location = New System.Drawing.Point(300, 55)

                    Label18.Height = 40
                    Label18.Width = 250
                    Label19.Height = 20
                    Label19.Width = 250

                    rs = ClsDLDataManager.getDataReader("Select * from MasterOtherSectionHead where Section1 = '193'")
                    ' The result of Read is ignored and HasRows guards the reads, so when no row
                    ' exists for section 193 both labels keep the text they had before.
                    rs.Read()

                    If rs.HasRows Then
                        Label18.Text = rs.Item("SectionText1")
                        Label19.Text = rs.Item("SectionText4")
                    End If
                    rs.Close()

                ' Section 194 layout: two options; this branch sets no caption text, so Label18
                ' and Label19 show whatever text they already hold.
                Case "1029", "393(1)-7"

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
                    Label18.Location = New System.Drawing.Point(20, 35)
                    Label19.Location = New System.Drawing.Point(20, 55)
                    ' X 350 clears the 300-wide Label18 starting at x 20, which ends at x 320.
                    RadioButton1.Location = New System.Drawing.Point(350, 35)
                    RadioButton2.Location = New System.Drawing.Point(350, 55)
                    Label18.Height = 20
                    Label18.Width = 300
                    Label19.Height = 20
                    Label19.Width = 250

                ' Section 194A layout, with the same geometry as the section 194 branch and no
                ' caption text loaded.
                Case ("393(1)-5(ii).D(a)")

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
                    Label18.Location = New System.Drawing.Point(20, 35)
                    Label19.Location = New System.Drawing.Point(20, 55)
                    RadioButton1.Location = New System.Drawing.Point(350, 35)
                    RadioButton2.Location = New System.Drawing.Point(350, 55)
                    Label18.Height = 20
                    Label18.Width = 300
                    Label19.Height = 20
                    Label19.Width = 250

                ' Section 194C is the only branch that shows a third option, Label20 with
                ' RadioButton3, placed 20 pixels below the second at y 75.
                Case "393(1)-6(i).D(a)" 'Start Of Sec194C

                    Dim rs As OleDb.OleDbDataReader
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
                    Label18.Location = New System.Drawing.Point(20, 35)
                    Label19.Location = New System.Drawing.Point(20, 55)
                    Label20.Location = New System.Drawing.Point(20, 75)
                    ' Label21 is positioned even though it stays hidden in this branch.
                    Label21.Location = New System.Drawing.Point(20, 125)
                    RadioButton1.Location = New System.Drawing.Point(250, 35)
                    RadioButton2.Location = New System.Drawing.Point(250, 55)
                    RadioButton3.Location = New System.Drawing.Point(250, 75)
                    Label18.Height = 40
                    Label18.Width = 200
                    Label19.Height = 20
                    Label19.Width = 200
                    Label20.Height = 20
                    Label20.Width = 200

                    ' There is no HasRows check, so an empty result makes rs.Item throw; Finally
                    ' still closes the reader, and the outer Catch reports the error.
                    rs = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "393(1)-6(i).D(a)", "", "", "", "", False, ""))
                    Try
                        rs.Read()
                        Label18.Text = rs.Item("SectionText1")
                        Label19.Text = rs.Item("SectionText2")
                        Label20.Text = rs.Item("SectionText3")
                    Finally
                        rs.Close()
                    End Try

                ' Section 194D uses the widest labels (375), so the radio buttons move to x 425 to
                ' clear label text that ends at x 395.
                Case "393(1)-1(i)" 'Start Of Sec194D_Resident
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
                    Label18.Location = New System.Drawing.Point(20, 35)
                    Label19.Location = New System.Drawing.Point(20, 55)
                    RadioButton1.Location = New System.Drawing.Point(425, 35)
                    RadioButton2.Location = New System.Drawing.Point(425, 55)
                    Label18.Height = 20
                    Label18.Width = 375
                    Label19.Height = 20
                    Label19.Width = 375

                ' Section 194H uses narrow 150-wide labels with the radio buttons at x 250.
                Case "393(1)-1(ii)" 'Start Of Sec194H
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
                    Label18.Location = New System.Drawing.Point(20, 35)
                    Label19.Location = New System.Drawing.Point(20, 55)
                    RadioButton1.Location = New System.Drawing.Point(250, 35)
                    RadioButton2.Location = New System.Drawing.Point(250, 55)
                    Label18.Height = 20
                    Label18.Width = 150
                    Label19.Height = 20
                    Label19.Width = 150

                Case "393(1)-6(iii).D(a)"

                Case "393(1)-6(iii).D(b)"

                    ' Both tests must pass for I194J to be called; for example, financial year
                    ' 2017 with a date of 15 May 2017 fails the date test and gets the two-option
                    ' layout built here.
                    If gCurrentFinyear > 2016 And DateTimePicker1.Value.Date >= CDate("01/Jun/2017") Then
                        Call I194J()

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
                        Label18.Location = New System.Drawing.Point(20, 35)
                        Label19.Location = New System.Drawing.Point(20, 55)
                        RadioButton1.Location = New System.Drawing.Point(350, 35)
                        RadioButton2.Location = New System.Drawing.Point(350, 55)
                        Label18.Height = 20
                        Label18.Width = 300
                        Label19.Height = 20
                        Label19.Width = 250
                    End If

                ' Section 195 has its options spread over pages that btnIncrease and btnDecrease
                ' step through; both branches below start from the first-page state, with Decrease
                ' disabled and Increase enabled.
                Case "393(2)-17"

                    ' Checks 23 buttons (1–10, 21–30 and 37–39); RadioButton41 and RadioButton42
                    ' are not tested, so a selection held only there takes this no-selection path.
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False And RadioButton37.Checked = False And RadioButton38.Checked = False And RadioButton39.Checked = False Then

                        btnDecrease.Enabled = False
                        btnIncrease.Enabled = True
                        pnl193OptionSelect.BringToFront()
                        pnl193OptionSelect.Visible = True
                        RadioBFirstVisible()
                        Call Sec195First()

                    Else
                        pnl193OptionSelect.BringToFront()
                        pnl193OptionSelect.Visible = True
                        btnDecrease.Enabled = False
                        btnIncrease.Enabled = True
                        pnl193OptionSelect.Visible = True
                        RadioBFirstVisible()
                        Call Sec195First()
                        ' The earlier selection is not among the first-page buttons (1–10 and 37),
                        ' so it must lie in 21–30, 38 or 39; PerformClick then raises
                        ' btnIncrease's Click handler once, as if the user had clicked it.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And RadioButton37.Checked = False Then
                            btnIncrease.PerformClick()
                        End If
                    End If

                Case "393(2)-12", "393(2)-13"
                    ' Sections 196B and 196C share one routine, which receives the selected code
                    ' text to tell them apart.
                    Call New196BC_2024(cmbOtherSectionCode.Text)

                ' Because of Option Compare Text, this case matches "K" or "k".
                Case "K"

                    Call KTCSK()

                Case "393(2)-2"

                    Call LC_194LC_2013()

            End Select


        Catch ex As Exception
            ' The error message is shown before the exception is logged; the handler then returns,
            ' leaving any partial layout on screen.
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try

    End Sub

End Class

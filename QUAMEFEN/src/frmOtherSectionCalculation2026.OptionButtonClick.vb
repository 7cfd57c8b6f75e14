' Runs when the option button is clicked and lays out the option panel pnl193OptionSelect for the
' section code chosen in cmbOtherSectionCode. It first clears the radio-button captions, brings
' the panel forward, disables RadCommandBar1 and enables grpOtherRateTaxDeduction. A Select Case
' on the code then shows or hides the panel's labels and radio buttons, writes the section number
' and name into the status labels, and sets control sizes and positions. Two branches fill label
' text from MasterOtherSectionHead rows read through ClsDLDataManager, and some codes hand off to
' other methods of the form. Because of Option Compare Text, the string cases match regardless of
' letter case.
Option Compare Text

Imports System.Data.OleDb
Imports Telerik.WinControls
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub btnOtherSelOption_Click(sender As Object, e As EventArgs) Handles btnOtherSelOption.Click
        Try
            ' GroupBox1 goes behind and the panel comes forward so the panel draws over it. The
            ' panel also gets a default position of (178, 91), which the section 193 branch later
            ' moves up to y 41.
            GroupBox1.SendToBack()
            pnl193OptionSelect.BringToFront()
            ControlInVisible()
            grpOtherRateTaxDeduction.Enabled = True
            RadCommandBar1.Enabled = False
            ' Twenty-five captions are blanked here because each branch shows its option text in
            ' Label controls at x 20, with the radio button alone placed further right on the same
            ' row.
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
            pnl193OptionSelect.BringToFront()
            pnl193OptionSelect.BorderStyle = BorderStyle.Fixed3D
            pnl193OptionSelect.Location = New Point(178, 91)
            ' Only the section 193 and 194C branches open a reader on this variable, and each one
            ' closes it before leaving its branch.
            Dim cmdOptionReader As OleDbDataReader

            ' Old numeric codes such as "1019" and the newer clause-style codes share a branch.
            ' Any code not listed keeps only the common setup above.
            Select Case cmbOtherSectionCode.Text
                Case "1019", "393(1)-5(i)"
                    ControlInVisible()
                    pnl193OptionSelect.Visible = True
                    pnl193OptionSelect.Enabled = True
                    ' This overrides the default panel position set above, so the section 193
                    ' panel sits 50 pixels higher than the others.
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
                    ' Label18 gets 40 pixels of height here so that longer option text can run
                    ' onto a second line.
                    Label18.Height = 40
                    Label18.Width = 250
                    Label19.Height = 20
                    Label19.Width = 250
                    ' Read is called before HasRows is checked. If no row matches, both labels
                    ' keep whatever text they already had. The second label takes SectionText4,
                    ' not SectionText2.
                    cmdOptionReader = ClsDLDataManager.getDataReader("Select * from MasterOtherSectionHead where Section1 = '193'")
                    cmdOptionReader.Read()
                    If cmdOptionReader.HasRows = True Then
                        Label18.Text = cmdOptionReader("SectionText1")
                        Label19.Text = cmdOptionReader("SectionText4")
                    End If
                    cmdOptionReader.Close()

                ' This branch reads nothing from the database, so Label18 and Label19 keep
                ' whatever text they already had.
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
                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)
                    ' Moving the buttons to x 350 leaves room for Label18's 300-pixel width, which
                    ' starts at x 20, plus a gap before the button.
                    RadioButton1.Location = New Point(350, 35)
                    RadioButton2.Location = New Point(350, 55)
                    Label18.Height = 20
                    Label18.Width = 300
                    Label19.Height = 20
                    Label19.Width = 250

                ' Unlike the 193 and 194 branches, this case matches only the clause-style code
                ' and has no numeric alias.
                Case "393(1)-5(ii).D(a)"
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

                ' This is the only branch here that offers a third option: Label20 and
                ' RadioButton3 stay visible, while Label21 is placed but kept hidden.
                Case "393(1)-6(i).D(a)"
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
                    ' The query string comes from ReturnQueryStr with this section code. The inner
                    ' Try/Finally closes the reader even if a column read fails, and the exception
                    ' then reaches the outer Catch. Read's result is not checked, so a missing row
                    ' surfaces as an error from the column lookup.
                    cmdOptionReader = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "393(1)-6(i).D(a)", "", "", "", "", False, ""))
                    Try
                        cmdOptionReader.Read()
                        Label18.Text = cmdOptionReader("SectionText1")
                        Label19.Text = cmdOptionReader("SectionText2")
                        Label20.Text = cmdOptionReader("SectionText3")
                    Finally
                        cmdOptionReader.Close()
                    End Try

                Case "393(1)-1(i)"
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
                    ' The 375-pixel labels for this branch need the buttons pushed out to x 425,
                    ' the widest placement in this handler.
                    RadioButton1.Location = New Point(425, 35)
                    RadioButton2.Location = New Point(425, 55)
                    Label18.Height = 20
                    Label18.Width = 375
                    Label19.Height = 20
                    Label19.Width = 375

                Case "393(1)-1(ii)"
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
                Case "393(1)-6(iii).D(a)"

                Case "393(1)-6(iii).D(b)"
                    ' Both conditions must hold to use I194J: the financial year must be after
                    ' 2016, and the date in DateTimePicker1 must be on or after the cutoff date in
                    ' the code. If either fails, the older two-option 194J layout below is built.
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


                Case "393(2)-17"
                    ' Radio-button Checked states are not reset by this handler, so a choice made
                    ' on an earlier opening still counts here. This test covers 23 buttons: 1 to
                    ' 10, 21 to 30, and 37 to 39.
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And
                            RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And
                            RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And
                            RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False And
                            RadioButton37.Checked = False And RadioButton38.Checked = False And RadioButton39.Checked = False Then
                        btnDecrease.Enabled = False
                        btnIncrease.Enabled = True
                        pnl193OptionSelect.BringToFront()
                        pnl193OptionSelect.Visible = True
                        ' Both arms run RadioBFirstVisible and Sec195First with btnDecrease
                        ' disabled and btnIncrease enabled. They differ only in the extra click
                        ' below.
                        RadioBFirstVisible()
                        Sec195First()
                    Else
                        pnl193OptionSelect.BringToFront()
                        pnl193OptionSelect.Visible = True
                        btnDecrease.Enabled = False
                        btnIncrease.Enabled = True
                        pnl193OptionSelect.Visible = True
                        RadioBFirstVisible()
                        Sec195First()
                        ' This narrower test covers just eleven buttons, 1 to 10 and 37. It is
                        ' true when the existing choice lies among 21 to 30, 38 or 39, and in that
                        ' case the increase handler is run programmatically.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And
                            RadioButton6.Checked = False And RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And
                            RadioButton37.Checked = False Then
                            btnIncrease.PerformClick()
                        End If
                    End If
                ' Both codes pass the selected text to New196BC_2024, so that method can tell
                ' which of the two was chosen.
                Case "393(2)-12", "393(2)-13"
                    New196BC_2024(cmbOtherSectionCode.Text)

                ' With text comparison in force, a lower-case "k" also reaches KTCSK.
                Case "K"
                    KTCSK()
                Case "393(2)-2"
                    LC_194LC_2013()
            End Select

        Catch ex As Exception
            ' Any control changes made before the exception stay in place, so the panel can be
            ' left partly laid out. The message is shown before the exception is logged.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try

    End Sub
End Class

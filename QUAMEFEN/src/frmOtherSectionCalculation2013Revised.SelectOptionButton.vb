' Reconfigures one shared option panel, pnl193OptionSelect, for the section code chosen in
' cmbOtherSectionCode. The click handler first disables the rate group and command bar and blanks
' a fixed set of radio-button captions. It then branches on the code: some branches lay the panel
' out inline, some also fill label text from MasterOtherSectionHead through a data reader, and
' others hand off to helpers such as I1941, I194J, Sec195First, KTCSK, LC_194LC_2013 and
' New196BC_2024. Option Compare Text makes the Select Case and the 196B/196C test
' case-insensitive, so "194a" matches the "194A" branch. Any exception is reported through
' getErrorMsg and logged.
Option Compare Text

Imports QUAMEFEN.modCommon
Imports System.Data.OleDb
Imports Telerik.WinControls.UI
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub btnOtherSelOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtherSelOption.Click

        Try
            ' Sending GroupBox1 back and raising the panel puts the option panel on top, and the
            ' rate group and command bar are disabled while it is open; nothing in this handler
            ' re-enables them, even on the error path.
            GroupBox1.SendToBack()
            pnl193OptionSelect.BringToFront()
            grpOtherRateTaxDeduction.Enabled = False
            RadCommandBar1.Enabled = False
            ' The radio buttons keep no caption of their own; the option wording sits in Label18
            ' to Label25, which the branches place beside the buttons.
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
            ' (178, 91) is the default position and stays in force for every inline branch except
            ' 193, which moves the panel to (178, 41); New196BC_2024 does the same.
            pnl193OptionSelect.BringToFront()
            pnl193OptionSelect.BorderStyle = BorderStyle.Fixed3D
            pnl193OptionSelect.Location = New Point(178, 91)
            ' One reader variable is shared by the 193 and 194C branches, and each closes it in
            ' its own Finally.
            Dim dRd As OleDbDataReader

            ' A code with no matching Case gets only the setup above, including the disabled
            ' controls; no label text or layout is applied.
            Select Case cmbOtherSectionCode.Text

                Case "193"

                    ' Each inline branch calls ControlInVisible first, so the Visible flags set
                    ' after it are the state that stands.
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
                    tlslblSectionName.Text = "(Interest on securities to a resident)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True
                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)
                    ' Radio buttons are placed just past the right edge of their labels, e.g.
                    ' Label18 at x=20 with width 250 ends at x=270, so the buttons sit at x=300.
                    RadioButton1.Location = New Point(300, 35) : RadioButton2.Location = New Point(300, 55)
                    Label18.Height = 40
                    Label18.Width = 250
                    Label19.Height = 20
                    Label19.Width = 250

                    ' HasRows is checked after Read, so when no row matches, Label18 and Label19
                    ' keep whatever text they already held.
                    dRd = ClsDLDataManager.getDataReader("select * from MasterOtherSectionHead where Section1 = '193'")
                    Try
                        dRd.Read()
                        If dRd.HasRows = True Then
                            Label18.Text = CStr(dRd.Item("SectionText1"))
                            Label19.Text = CStr(dRd.Item("SectionText4"))
                        End If
                    Finally
                        ' The Finally closes the reader even when CStr throws on a DBNull column;
                        ' the exception then reaches the outer Catch.
                        dRd.Close()
                    End Try

                Case "194"

                    ControlInVisible()

                    ' The 194, 194A, 194D and 194H branches set no label text, so Label18 and
                    ' Label19 show whatever text they already carry.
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
                    ' With Label18 at x=20 and 300 wide it ends at x=320, so the buttons at x=350
                    ' leave a 30-pixel gap.
                    RadioButton1.Location = New Point(350, 35) : RadioButton2.Location = New Point(350, 55)
                    Label18.Height = 20
                    Label18.Width = 300
                    Label19.Height = 20
                    Label19.Width = 250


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
                    RadioButton1.Location = New Point(350, 35) : RadioButton2.Location = New Point(350, 55)
                    Label18.Height = 20
                    Label18.Width = 300
                    Label19.Height = 20
                    Label19.Width = 250

                Case "194C"

                    ControlInVisible()

                    Label23.Visible = False
                    Label24.Visible = False
                    Label25.Visible = False
                    ' 194C is the only inline branch with a third option: Label20 at y=75 is
                    ' paired with RadioButton3 at the same height.
                    Label20.Visible = True
                    Label18.Visible = True
                    Label19.Visible = True
                    Label21.Visible = False
                    RadioButton3.Visible = True : RadioButton4.Visible = False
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

                    ' The query string comes from ReturnQueryStr instead of a literal, and no
                    ' HasRows check is made, so an empty result makes the first Item read throw,
                    ' which the outer Catch handles.
                    dRd = ClsDLDataManager.getDataReader(ClsDLDataManager.ReturnQueryStr("MasterOtherSectionHead", "194C", "", "", "", "", False, ""))
                    Try
                    dRd.Read()
                    Label18.Text = CStr(dRd.Item("SectionText1"))
                    Label19.Text = CStr(dRd.Item("SectionText2"))
                    Label20.Text = CStr(dRd.Item("SectionText3"))
                    Finally
                        dRd.Close()
                    End Try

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
                    ' Labels here are 375 wide, ending at x=395, so the buttons move out to x=425.
                    RadioButton1.Location = New Point(425, 35) : RadioButton2.Location = New Point(425, 55)
                    Label18.Height = 20
                    Label18.Width = 375
                    Label19.Height = 20
                    Label19.Width = 375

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
                    ' Labels 150 wide end at x=170, yet the buttons stay at x=250, leaving an
                    ' 80-pixel gap.
                    RadioButton1.Location = New Point(250, 35)
                    RadioButton2.Location = New Point(250, 55)
                    Label18.Height = 20
                    Label18.Width = 150
                    Label19.Height = 20
                    Label19.Width = 150

                Case "194I"
                    ' 194I is handed entirely to I1941 without the ControlInVisible call the
                    ' inline branches make.
                    I1941()
                Case "194J"
                    ' Both the financial year and the picker date must pass: year 2017 with a
                    ' picker date on or after the cutoff goes to I194J, while year 2016 takes the
                    ' inline layout whatever the date.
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
                        RadioButton1.Location = New Point(350, 35) : RadioButton2.Location = New Point(350, 55)
                        Label18.Height = 20
                        Label18.Width = 300
                        Label19.Height = 20
                        Label19.Width = 250
                    End If


                Case "195"

                    ' When none of the listed buttons is checked, the panel opens with btnDecrease
                    ' off and btnIncrease on, and RadioBFirstVisible and Sec195First set up the
                    ' first set of options.
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And _
                        RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And _
                        RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And _
                        RadioButton21.Checked = False And RadioButton22.Checked = False And RadioButton23.Checked = False And _
                        RadioButton24.Checked = False And RadioButton25.Checked = False And _
                        RadioButton26.Checked = False And RadioButton27.Checked = False And _
                        RadioButton28.Checked = False And RadioButton29.Checked = False And RadioButton30.Checked = False And RadioButton37.Checked = False And RadioButton38.Checked = False And RadioButton39.Checked = False Then

                        btnDecrease.Enabled = False : btnIncrease.Enabled = True

                        pnl193OptionSelect.BringToFront()
                        pnl193OptionSelect.Visible = True

                        RadioBFirstVisible()

                        Sec195First()

                    Else
                        ' With a prior selection the same setup runs, but the selection is then
                        ' tested again below.
                        pnl193OptionSelect.BringToFront()
                        pnl193OptionSelect.Visible = True
                        btnDecrease.Enabled = False : btnIncrease.Enabled = True
                        pnl193OptionSelect.Visible = True

                        RadioBFirstVisible()

                        Sec195First()
                        ' This narrower test runs after Sec195First, so it sees any Checked state
                        ' that call leaves; e.g. if only RadioButton21 was checked on entry and
                        ' buttons 1 to 10 and 37 stay unchecked, btnIncrease's Click handler is
                        ' run through PerformClick.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And _
                                       RadioButton3.Checked = False And RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And _
                                       RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And RadioButton10.Checked = False And _
                                       RadioButton37.Checked = False Then
                            btnIncrease.PerformClick()
                        End If
                    End If

                ' Both codes share one layout; the combo text is passed on so the helper can pick
                ' the wording for each section.
                Case "196B", "196C"
                    New196BC_2024(cmbOtherSectionCode.Text)

                ' "K" and "194LC" are handed off whole to their helpers, with no inline layout
                ' here.
                Case "K"
                    KTCSK()


                Case "194LC"
                    LC_194LC_2013()

            End Select

        Catch ex As Exception
            ' The error is reported before it is logged; the panel may be left partly configured,
            ' because steps already done are not undone.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Lays out two options, A and B, for section 196B or 196C in a wider, shorter panel (600 by
    ''' 125) at (178, 41). Visible is set both before and after ControlInVisible, so the panel ends
    ''' up shown whatever that call does. Each label and its radio button take the same y from
    ''' GetNewLocationForControl with index 1 or 2, so the rows line up, and the buttons sit at
    ''' x=560, to the right of the text. tlslblSectionNo shows strSec exactly as passed in, while
    ''' the wording test below ignores case. For any other value of strSec, both labels keep their
    ''' previous text.
    ''' </summary>
    Public Sub New196BC_2024(ByVal strSec As String)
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

        ' Only the label wording differs between the two sections; visibility, size and positions
        ' are shared.
        If strSec = "196B" Then
            Label18.Text = "A.  Income from units referred to in section 115AB(1)"
            Label19.Text = "B.  Long term capital gain referred to in section 115AB"
        ElseIf strSec = "196C" Then
            Label18.Text = "A.  Income by way of interest/Dividend in respect of bonds or GDR referred to in section 115AC"
            Label19.Text = "B.  Long term capital gain referred to in section 115AC"
        End If

    End Sub

End Class

' Resets and relabels the transaction entry controls of frmTransactionCal, and opens the
' per-section option panel when the other-section option button is clicked. The three reset
' routines differ in which groups and boxes they empty. TextChangeFormWise rewrites field captions
' from the global form code and financial year. The click handler disables the surrounding input
' areas, then reshapes pnl193OptionSelect to match the section code in cmbOtherSectionCode,
' filling some captions from MasterOtherSectionHead rows. Option Compare Text makes every string
' comparison here case-insensitive, so a typed "194c" still selects the "194C" branch and "24q"
' still matches "24Q".
Option Compare Text

Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager
Imports System.Management
Imports System.IO
Imports System.Data.OleDb
Imports QUAMEFEN.modCommon
Imports LicenseModule
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports Telerik.WinControls.UI.Export

Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' This is the full reset: it empties both the rate-of-deduction group and the tax-deducted
    ''' group through clear, sets the payment amount to zero and unticks both checks.
    ''' </summary>
    Friend Sub BlankControl()

        clear(grpOtherRateTaxDeduction)
        clear(grpOtherAmtTaxDeducted)
        ' Val("") evaluates to the number 0, so after implicit conversion the box shows "0"
        ' instead of staying empty, unlike BlankControl1.
        TxtPaymentAmt.Text = Val("")

        chkNonDomesticCheck.Checked = False
        chkSurchargeCheck.Checked = False

    End Sub
    ''' <summary>
    ''' This is a lighter reset than BlankControl. The rate-of-deduction group keeps its contents,
    ''' and only the tax-deducted amounts, the payment amount and the two checks are reset.
    ''' </summary>
    Friend Sub BlankControl1()

        clear(grpOtherAmtTaxDeducted)
        ' Assigning an empty string leaves the payment box blank, whereas BlankControl and
        ' BlankControlAfterSave put "0" into it through Val("").
        TxtPaymentAmt.Text = ""

        chkNonDomesticCheck.Checked = False
        chkSurchargeCheck.Checked = False

    End Sub


    ''' <summary>
    ''' Wipes the four percentage boxes and TextBox12 but does not call clear on either group box,
    ''' so the next entry starts from blank rates and a zero payment amount while the group contents
    ''' stay.
    ''' </summary>
    Public Sub BlankControlAfterSave()

        TxtTDSPres.Text = ""
        TxtSurPres.Text = ""
        TxtECessPres.Text = ""
        TxtSHECPres.Text = ""
        TextBox12.Text = ""
        ' Uses the same Val("") conversion as BlankControl, so the box shows "0".
        TxtPaymentAmt.Text = Val("")

        chkNonDomesticCheck.Checked = False
        chkSurchargeCheck.Checked = False

    End Sub

    ''' <summary>
    ''' Recaptions shared controls to the field numbering of the current return type. The same label
    ''' controls serve every form and only their text changes. A form code outside the four handled
    ''' here leaves every caption as it was.
    ''' </summary>
    Public Sub TextChangeFormWise()
        ' Each branch sets the same set of labels, so switching between these form codes fully
        ' replaces the previous captions, except Lbl25, which only the 27EQ branch writes.
        If gCurrentFormCode = "24Q" Then
            Lbl13.Text = "314  Employee Reference No provided by the Employer"
            Lbl15.Text = "315  PAN of the Employee"
            Lbl14.Text = "316  Name of the Employee"
            Lbl3.Text = "317  Date of Payment/Credit"
            LblAmtPayment.Text = "318  Taxable amount on which tax deducted"
            Lbl4.Text = "319  TDS"
            Lbl5.Text = "320  Surcharge"
            Lbl6.Text = "321  Education Cess"
            Lbl7.Text = "321  SHEC"
            LblTaxDeductedandPayable.Text = "322  Total Tax Deducted"
            LblTaxDeducted.Text = "323  Total Tax Deposited"
            Lbl24.Text = "324  Date of Deduction"
            ' Financial years before 2010 get the lower/non-deduction wording with two codes, and
            ' 2010 and later list the wider code set on two lines. For example, gCurrentFinyear =
            ' 2009 takes the first text and 2010 the second.
            If gCurrentFinyear < 2010 Then
                LblReason.Text = "326 Reason(A for lower deduction if any/B for non-deduction)"
            Else
                LblReason.Text = "326 Reasons (A/B/C/T/Y)" & vbNewLine & "Details in help file)"
            End If
        ElseIf gCurrentFormCode = "26Q" Then
            Lbl13.Text = "Deductee Code"
            Lbl15.Text = "416  PAN of Deductee"
            Lbl14.Text = "417  Name of Deductee"
            Lbl3.Text = "418  Date of Payment/Credit"
            LblAmtPayment.Text = "419  Amount paid/credited"
            Lbl4.Text = "421  TDS"
            Lbl5.Text = "422  Surcharge"
            Lbl6.Text = "423  Education Cess"
            Lbl7.Text = "423  SHEC"
            LblTaxDeductedandPayable.Text = "424  Total Tax Deducted"
            LblTaxDeducted.Text = "425  Total Tax Deposited"
            Lbl24.Text = "426  Date of Deduction"
            If gCurrentFinyear < 2010 Then
                LblReason.Text = "428 Reason(A for lower deduction if any/B for non-deduction)"
            Else
                LblReason.Text = "428 Reasons (A/B/C/T/Y)" & vbNewLine & "Details in help file"
            End If
        ElseIf gCurrentFormCode = "27Q" Then
            Lbl13.Text = "Deductee Code"
            Lbl15.Text = "716  PAN of Deductee"
            Lbl14.Text = "717  Name of Deductee"
            Lbl3.Text = "718  Date of Payment/Credit"
            LblAmtPayment.Text = "719  Amount paid/credited"
            Lbl4.Text = "721  TDS"
            Lbl5.Text = "722  Surcharge"
            Lbl6.Text = "723  Education Cess"
            Lbl7.Text = "723  SHEC"
            LblTaxDeductedandPayable.Text = "724  Total Tax Deducted"
            LblTaxDeducted.Text = "725  Total Tax Deposited"
            Lbl24.Text = "726  Date of Deduction"
            If gCurrentFinyear < 2010 Then
                LblReason.Text = "728 Reason(A for lower deduction if any/B for non-deduction)"
            Else
                LblReason.Text = "728 Reasons (A/B/C/T/Y)" & vbNewLine & "Details in help file"
            End If
        ElseIf gCurrentFormCode = "27EQ" Then
            Lbl13.Text = "Party Code"
            Lbl15.Text = "666  PAN Number of Party"
            Lbl14.Text = "667  Name of the Party"
            ' Lbl25 is captioned only for 27EQ, with the purchase value field. After switching
            ' from 27EQ to another form it keeps this text.
            Lbl25.Text = "668  Total Value of Purchase (Rs.)"
            Lbl3.Text = "670  Date on which Amount Received/Debited"
            LblAmtPayment.Text = "669  Amount paid/credited"
            Lbl4.Text = "672  TCS"
            Lbl5.Text = "673  Surcharge"
            Lbl6.Text = "674  Education Cess"
            Lbl7.Text = "674  SHEC"
            LblTaxDeductedandPayable.Text = "675  Total Tax Collected"
            LblTaxDeducted.Text = "676  Total Tax Deposited"
            Lbl24.Text = "677  Date of Collection"
            If gCurrentFinyear < 2010 Then
                LblReason.Text = "679 Reason(A for lower collection if any/B for non-collection)"
            Else
                LblReason.Text = "679 Reasons (A/B/C/T/Y)" & vbNewLine & "Details in help file"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the option panel for the chosen section. The surrounding groups and the tool strip are
    ''' disabled first so that only the panel accepts input while it is shown. Nothing in this
    ''' handler enables them again, even on error.
    ''' </summary>
    Private Sub btnOtherSelOption_Click(sender As Object, e As EventArgs) Handles btnOtherSelOption.Click

        Try

            ' GroupBox1 is sent back and the panel brought forward below, so the panel draws on
            ' top of the area they share.
            GroupBox1.SendToBack()
            grpOtherSectionSelection.Enabled = False
            grpOtherRateTaxDeduction.Enabled = False
            grpOtherAmtTaxDeducted.Enabled = False
            ToolStrip1.Enabled = False

            ' Only the captions of the twenty radio buttons are blanked, and their Checked state
            ' is kept. The 195 branch relies on this to tell whether an earlier option is still
            ' selected.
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

            ' The default placement is (178, 91). Only the 193 branch moves the panel up to (178,
            ' 41), so every other section opens at the lower position.
            pnl193OptionSelect.BringToFront()
            pnl193OptionSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            pnl193OptionSelect.Location = New Point(178, 91)


            ' Cases either build the panel layout inline (193, 194, 194A, 194C, 194D, 194H, 194J),
            ' pass the work on (194I, 195), or only set the visibility of the non-domestic check.
            ' A code that matches no case leaves the panel as prepared above, with its visibility
            ' unchanged.
            Select Case cmbOtherSectionCode.Text
                Case "193" '1
                    '---------------------------------------------------------------------------------->Development Start
                    Dim dR As OleDbDataReader
                    ' ControlInVisible runs before the visibility settings that follow, so every
                    ' label and button state set after it wins over whatever it changes.
                    ControlInVisible()

                    ' The secondary panel is hidden so that only pnl193OptionSelect shows for this
                    ' section.
                    pnl193OptionSelect1.Visible = False
                    pnl193OptionSelect.Visible = True
                    pnl193OptionSelect.Enabled = True
                    ' This overrides the (178, 91) location set before the Select Case.
                    pnl193OptionSelect.Location = New Point(178, 41)

                    Label20.Visible = False
                    Label21.Visible = False
                    Label23.Visible = False
                    Label24.Visible = False
                    Label25.Visible = False

                    Label18.Visible = True
                    Label19.Visible = True

                    ' Section 193 offers two options, Label18 and Label19 paired with RadioButton1
                    ' and RadioButton2, while the third to fifth buttons stay hidden.
                    RadioButton4.Visible = False
                    RadioButton5.Visible = False
                    RadioButton3.Visible = False
                    pnl193OptionSelect.Visible = True

                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    ' The tool strip labels show the section number and its description for the
                    ' panel now open.
                    tlslblSectionNo.Text = "Section 193"
                    tlslblSectionName.Text = "(Interest on securities to a resident)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True

                    ' Labels sit at x = 20 and buttons at x = 300, 20 pixels apart. Label18 is 40
                    ' high, so it spans y = 35 to 75 and covers the row where Label19 starts at y
                    ' = 55.
                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)

                    RadioButton1.Location = New Point(300, 35)
                    RadioButton2.Location = New Point(300, 55)

                    Label18.Height = 40
                    Label18.Width = 250
                    Label19.Height = 20
                    Label19.Width = 250


                    ' Captions come from the MasterOtherSectionHead row whose Section1 is '193'.
                    ' SectionText1 heads the first option and SectionText4 the second.
                    dR = getDataReader("select * from MasterOtherSectionHead where Section1 = '193'")
                    ' Read is called before HasRows is tested. When no row matches, both labels
                    ' keep their previous text.
                    dR.Read()
                    If dR.HasRows Then
                        Label18.Text = dR.Item("SectionText1")
                        Label19.Text = dR.Item("SectionText4")
                        dR.Close()
                    End If
                    '---------------------------------------------------------------------------------->Development End
                Case "194" '2
                    '---------------------------------------------------------------------------------->Development Start
                    ControlInVisible()

                    ' Section 194 has no database lookup. Label18 and Label19 are not filled here;
                    ' only their placement and size are set.
                    pnl193OptionSelect.Visible = True

                    Label23.Visible = False
                    Label24.Visible = False
                    Label25.Visible = False
                    Label20.Visible = False
                    Label21.Visible = False

                    RadioButton3.Visible = False
                    RadioButton4.Visible = False
                    RadioButton5.Visible = False

                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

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

                    ' Buttons at x = 350 leave room for the wider 300-pixel Label18 before the
                    ' option column.
                    RadioButton1.Location = New Point(350, 35)
                    RadioButton2.Location = New Point(350, 55)

                    Label18.Height = 20
                    Label18.Width = 300
                    Label19.Height = 20
                    Label19.Width = 250

                    '---------------------------------------------------------------------------------->Development End
                Case "194A" '3
                    '---------------------------------------------------------------------------------->Development Start
                    ControlInVisible()

                    ' Section 194A uses the same two-option geometry as 194: labels at x = 20,
                    ' buttons at x = 350, Label18 300 wide.
                    pnl193OptionSelect.Visible = True

                    Label20.Visible = False
                    Label21.Visible = False
                    Label23.Visible = False
                    Label24.Visible = False
                    Label25.Visible = False

                    RadioButton3.Visible = False
                    RadioButton4.Visible = False
                    RadioButton5.Visible = False

                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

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
                    '---------------------------------------------------------------------------------->Development End
                Case "194C" '4
                    '---------------------------------------------------------------------------------->Development Start
                    Dim dR As OleDbDataReader
                    ControlInVisible()

                    Label23.Visible = False
                    Label24.Visible = False
                    Label25.Visible = False

                    ' Section 194C is the three-option layout. Label20 and RadioButton3 are shown
                    ' next to the first two, one row lower at y = 75.
                    Label20.Visible = True

                    Label18.Visible = True
                    Label19.Visible = True

                    Label21.Visible = False

                    RadioButton3.Visible = True
                    RadioButton4.Visible = False
                    RadioButton5.Visible = False

                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    pnl193OptionSelect.Visible = True
                    tlslblSectionNo.Text = "Section 194C"
                    tlslblSectionName.Text = "(Payment to a resident contractor/sub-contractor)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True

                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)
                    Label20.Location = New Point(20, 75)
                    ' Label21 is positioned at y = 125 but stays hidden for this section.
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

                    ' ReturnQueryStr builds the lookup on MasterOtherSectionHead for "194C". Its
                    ' remaining arguments are empty strings or False.
                    dR = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "194C", "", "", "", "", False, ""))

                    dR.Read()

                    ' The first row's SectionText1 to SectionText3 caption the three options in
                    ' order, one column per label.
                    Label18.Text = dR.Item("SectionText1")
                    Label19.Text = dR.Item("SectionText2")
                    Label20.Text = dR.Item("SectionText3")


                    dR.Close()
                    '---------------------------------------------------------------------------------->Development End
                Case "194D"
                    '---------------------------------------------------------------------------------->Development Start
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

                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    tlslblSectionNo.Text = "Section 194D"
                    tlslblSectionName.Text = "(Insurance commission to a resident)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True

                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)

                    ' Section 194D uses the widest labels, 375 pixels, so the buttons move right
                    ' to x = 425 to stay clear of them.
                    RadioButton1.Location = New Point(425, 35)
                    RadioButton2.Location = New Point(425, 55)

                    Label18.Height = 20
                    Label18.Width = 375
                    Label19.Height = 20
                    Label19.Width = 375
                    '---------------------------------------------------------------------------------->Development End
                Case "194H"
                    '---------------------------------------------------------------------------------->Development Start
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

                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    tlslblSectionNo.Text = "Section 194H"
                    tlslblSectionName.Text = "(Commission or brokerage to a resident)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True


                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)

                    ' Section 194H uses narrow 150-pixel labels, with buttons at x = 250.
                    RadioButton1.Location = New Point(250, 35)
                    RadioButton2.Location = New Point(250, 55)

                    Label18.Height = 20
                    Label18.Width = 150
                    Label19.Height = 20
                    Label19.Width = 150
                    '---------------------------------------------------------------------------------->Development End
                Case "194I"
                    ' The whole layout for 194I is done by I1941.
                    I1941()
                Case "194J"
                    '---------------------------------------------------------------------------------->Development Start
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

                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    tlslblSectionNo.Text = "Section 194J"
                    tlslblSectionName.Text = "(Fees for professional or technical services to a resident)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True


                    Label18.Location = New Point(20, 35)
                    Label19.Location = New Point(20, 55)

                    ' Section 194J repeats the 194 and 194A geometry: buttons at x = 350 beside a
                    ' 300-pixel Label18.
                    RadioButton1.Location = New Point(350, 35)
                    RadioButton2.Location = New Point(350, 55)

                    Label18.Height = 20
                    Label18.Width = 300
                    Label19.Height = 20
                    Label19.Width = 250
                    '---------------------------------------------------------------------------------->Development End

                Case "195"
                    ' This first branch runs when none of the twenty radio buttons is checked.
                    ' Both branches disable btnDecrease, enable btnIncrease, call
                    ' RadioBFirstVisible and Sec195First, and hide the non-domestic check.
                    If Not RadioButton1.Checked And Not RadioButton2.Checked And Not RadioButton3.Checked And Not RadioButton4.Checked And Not RadioButton5.Checked And Not RadioButton6.Checked And Not RadioButton7.Checked And Not RadioButton8.Checked And Not RadioButton9.Checked And Not RadioButton10.Checked And Not RadioButton21.Checked And Not RadioButton22.Checked And Not RadioButton23.Checked And Not RadioButton24.Checked And Not RadioButton25.Checked And Not RadioButton26.Checked And Not RadioButton27.Checked And Not RadioButton28.Checked And Not RadioButton29.Checked And Not RadioButton30.Checked Then
                        btnDecrease.Enabled = False
                        btnIncrease.Enabled = True
                        pnl193OptionSelect.Visible = True
                        RadioBFirstVisible()
                        Sec195First()

                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False
                    Else
                        pnl193OptionSelect.Visible = True
                        btnDecrease.Enabled = False
                        btnIncrease.Enabled = True
                        pnl193OptionSelect.Visible = True
                        RadioBFirstVisible()
                        Sec195First()

                        lblNonDomesticCheck.Visible = False
                        chkNonDomesticCheck.Visible = False

                        ' This point is reached only when some button is checked. If none of
                        ' RadioButton1 to RadioButton10 is checked, the checked one lies among
                        ' RadioButton21 to RadioButton30, and PerformClick raises btnIncrease's
                        ' Click handler as if the user had pressed it. For example, RadioButton23
                        ' left checked from an earlier visit triggers the click, while
                        ' RadioButton7 does not.
                        If Not RadioButton1.Checked And Not RadioButton2.Checked And Not RadioButton3.Checked And Not RadioButton4.Checked And Not RadioButton5.Checked And Not RadioButton6.Checked And Not RadioButton7.Checked And Not RadioButton8.Checked And Not RadioButton9.Checked And Not RadioButton10.Checked Then
                            btnIncrease.PerformClick()
                        End If

                    End If


                ' For the sections in this and the following cases, only the non-domestic check's
                ' visibility changes, and the panel is not laid out.
                Case "194B"
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                Case "194BB", "194BP", "194BAP"
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                Case "194E"
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                Case "194EE"
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                Case "194F"
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                Case "194G"
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                Case "194LA"
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                ' Sections 196B, 196C and 196D(1A) are the ones that show the non-domestic check
                ' and its label.
                Case "196B"
                    lblNonDomesticCheck.Visible = True
                    chkNonDomesticCheck.Visible = True
                Case "196C"
                    lblNonDomesticCheck.Visible = True
                    chkNonDomesticCheck.Visible = True
                ' Section 196D has an empty case, so the check keeps whatever visibility it had
                ' before the click.
                Case "196D"
                    '---------------------------------------------------------------------------------->Development Start
                Case "196D(1A)"
                    lblNonDomesticCheck.Visible = True
                    chkNonDomesticCheck.Visible = True
                    '---------------------------------------------------------------------------------->Development End
                Case Else
            End Select
        Catch ex As Exception
            ' Any exception raised in the handler, including one from a lookup, is reported
            ' through getErrorMsg and logged. The groups and tool strip disabled at the start
            ' remain disabled.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

End Class

' Resets the transaction entry controls, relabels the deduction-detail fields to suit the return
' form being filed, and builds a panel of section-specific options when the user asks to choose a
' sub-option for a tax section. TextChangeFormWise reads the global gCurrentFormCode and
' gCurrentFinyear, and btnOtherSelOption_Click reads cmbOtherSectionCode.Text. The click handler
' disables the surrounding groups and toolbar, blanks the radio captions, and then shows, moves
' and sizes the shared Label18–25 and RadioButton1–5 inside pnl193OptionSelect. For sections 193
' and 194C it fills those captions from MasterOtherSectionHead. Because one panel serves every
' section, each case must hide whatever an earlier section left visible. Option Compare Text makes
' every string "=" and Select Case comparison here case-insensitive, so "194a" matches "194A".
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.OleDb

Imports CrystalDecisions.CrystalReports.Engine
Imports Telerik.WinControls
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports GenerateSelectionQuary.clsGenerateSelectionQuary
Imports Telerik.WinControls.UI

Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm


#Region "User Defined Functions"

#Region "Clear Control"
    ''' <summary>
    ''' Clears both the rate group and the amount group, so it is the full reset before a new entry.
    ''' Unlike BlankControl1, the payment box gets Val's numeric result as text instead of empty
    ''' text, and both flag checkboxes are unticked.
    ''' </summary>
    Friend Sub BlankControl()
        clear(grpOtherRateTaxDeduction)
        clear(grpOtherAmtTaxDeducted)
        TxtPaymentAmt.Text = Val("")
        chkNonDomesticCheck.Checked = False
        chkSurchargeCheck.Checked = False

    End Sub
    ''' <summary>
    ''' Lighter reset that clears only the amount group and leaves grpOtherRateTaxDeduction
    ''' untouched, so rates already entered survive. The payment box is set to empty text and both
    ''' flags are unticked.
    ''' </summary>
    Friend Sub BlankControl1()
        clear(grpOtherAmtTaxDeducted)
        TxtPaymentAmt.Text = ""
        chkNonDomesticCheck.Checked = False
        chkSurchargeCheck.Checked = False

    End Sub
    ''' <summary>
    ''' After a save, clears the four component boxes (TDS, surcharge, education cess, SHEC) and
    ''' TextBox12, but does not call clear on either group. Both checkboxes are unticked so the next
    ''' entry starts with no non-domestic or surcharge flag carried over.
    ''' </summary>
    Public Sub BlankControlAfterSave()
        TxtTDSPres.Text = ""
        TxtSurPres.Text = ""
        TxtECessPres.Text = ""
        TxtSHECPres.Text = ""
        TextBox12.Text = ""
        TxtPaymentAmt.Text = Val("")
        chkNonDomesticCheck.Checked = False
        chkSurchargeCheck.Checked = False
    End Sub
#End Region

    ''' <summary>
    ''' Relabels the shared fields with the item numbers and wording of the current return form.
    ''' Only 24Q, 26Q, 27Q and 27EQ are handled; any other code leaves every label as it was. Under
    ''' Option Compare Text, a code of "26q" still matches.
    ''' </summary>
    Public Sub TextChangeFormWise()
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
            ' The reason caption depends on the financial year. For example, 2009 gives the
            ' single-line A/B wording, while 2010 or later gives the A/B/C/T/Y wording split over
            ' two lines by vbNewLine. The same split repeats in each form branch below.
            If gCurrentFinyear < 2010 Then
                LblReason.Text = "326 Reason(A for lower deduction if any/B for non-deduction)"
            Else
                LblReason.Text = "326 Reasons (A/B/C/T/Y)" + vbNewLine + "Details in help file)"
            End If
        ElseIf gCurrentFormCode = "26Q" Then
            ' From 26Q onward, Lbl13 shows a code caption with no item number, whereas 24Q gives
            ' it an employee reference number.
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
                LblReason.Text = "428 Reasons (A/B/C/T/Y)" + vbNewLine + "Details in help file"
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
                LblReason.Text = "728 Reasons (A/B/C/T/Y)" + vbNewLine + "Details in help file"
            End If
        ElseIf gCurrentFormCode = "27EQ" Then
            ' 27EQ is the collection form, so its captions speak of party, TCS and tax collected.
            ' It is the only branch that sets Lbl25, so Lbl25 keeps this text if the form code
            ' later changes and this method runs again.
            Lbl13.Text = "Party Code"
            Lbl15.Text = "666  PAN Number of Party"
            Lbl14.Text = "667  Name of the Party"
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
                LblReason.Text = "679 Reasons (A/B/C/T/Y)" + vbNewLine + "Details in help file"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the option panel for the section chosen in cmbOtherSectionCode. The section, rate and
    ''' amount groups and ToolStrip1 are disabled first, which leaves the panel as the only active
    ''' area; this method never re-enables them. Any exception is shown through getErrorMsg and
    ''' logged, and the controls already disabled stay disabled.
    ''' </summary>
    Private Sub btnOtherSelOption_Click(sender As Object, e As System.EventArgs) Handles btnOtherSelOption.Click
        Try
            GroupBox1.SendToBack()
            grpOtherSectionSelection.Enabled = False
            grpOtherRateTaxDeduction.Enabled = False
            grpOtherAmtTaxDeducted.Enabled = False
            ToolStrip1.Enabled = False

            ' Only the Text of RadioButton1–10 and 21–30 is cleared, not Checked. A choice made
            ' earlier therefore survives, and the 195 case relies on that. RadioButton11–20 are
            ' not touched here.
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

            ' The default panel location is (178, 91). Only the 193 case moves it up to (178, 41);
            ' the other inline cases keep 91.
            pnl193OptionSelect.BringToFront()
            pnl193OptionSelect.BorderStyle = BorderStyle.Fixed3D
            pnl193OptionSelect.Location = New System.Drawing.Point(178, 91)
            ' Codes not listed below fall through with no case, leaving the panel brought to front
            ' and the groups disabled, but with its visibility unchanged.
            Select Case cmbOtherSectionCode.Text

                ' Section 193 also hides pnl193OptionSelect1 and offers two choices. Its label
                ' captions come from the database instead of any preset text.
                Case "193"
                    ControlInVisible()
                    pnl193OptionSelect1.Visible = False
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
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    tlslblSectionNo.Text = "Section 193"
                    tlslblSectionName.Text = "(Interest on securities to a resident)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True


                    Label18.Location = New System.Drawing.Point(20, 35)
                    Label19.Location = New System.Drawing.Point(20, 55)
                    ' Radio x positions follow label width plus a gap. Here Label18 starts at x=20
                    ' and is 250 wide, so it ends at 270, and the radios sit at 300.
                    RadioButton1.Location = New System.Drawing.Point(300, 35)
                    RadioButton2.Location = New System.Drawing.Point(300, 55)
                    Label18.Height = 40
                    Label18.Width = 250
                    Label19.Height = 20
                    Label19.Width = 250

                    ' Reads the first MasterOtherSectionHead row for section 193. Label18 gets
                    ' SectionText1 and Label19 gets SectionText4, not SectionText2. If the query
                    ' returns no row, both labels keep their previous text.
                    Dim rdr As OleDbDataReader = getDataReader("select * from MasterOtherSectionHead where Section1 = '193'")
                    rdr.Read()
                    If rdr.HasRows Then
                        Label18.Text = rdr("SectionText1")
                        Label19.Text = rdr("SectionText4")
                        rdr.Close()
                    End If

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

                    Label18.Location = New System.Drawing.Point(20, 35)
                    Label19.Location = New System.Drawing.Point(20, 55)
                    ' Labels here are 300 wide from x=20, so they end at 320, and the radios go at
                    ' 350, a 30-pixel gap like the 193 case.
                    RadioButton1.Location = New System.Drawing.Point(350, 35)
                    RadioButton2.Location = New System.Drawing.Point(350, 55)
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
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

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

                ' Section 194C offers three choices, so Label20 and RadioButton3 are shown. Rows
                ' step 20 pixels apart at y 35, 55 and 75. Label21 is placed at y=125 but stays
                ' hidden.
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
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False
                    pnl193OptionSelect.Visible = True


                    tlslblSectionNo.Text = "Section 194C"
                    tlslblSectionName.Text = "(Payment to a resident contractor/sub-contractor)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500


                    pnl193OptionSelect.Enabled = True
                    Label18.Location = New System.Drawing.Point(20, 35)
                    Label19.Location = New System.Drawing.Point(20, 55)
                    Label20.Location = New System.Drawing.Point(20, 75)
                    Label21.Location = New System.Drawing.Point(20, 125)

                    RadioButton1.Location = New System.Drawing.Point(250, 35)
                    RadioButton2.Location = New System.Drawing.Point(250, 55)
                    RadioButton3.Location = New System.Drawing.Point(250, 75)

                    ' Label18 is 40 high like in the 193 case, which gives its caption room for
                    ' two lines; the other labels are 20 high.
                    Label18.Height = 40
                    Label18.Width = 200
                    Label19.Height = 20
                    Label19.Width = 200
                    Label20.Height = 20
                    Label20.Width = 200

                    ' The query comes from ReturnQueryStr for the 194C row of
                    ' MasterOtherSectionHead. SectionText1, 2 and 3 fill the three labels in
                    ' order, matching RadioButton1, 2 and 3.
                    Dim rdr As OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherSectionHead", "194C", "", "", "", "", False, ""))
                    rdr.Read()

                    Label18.Text = rdr("SectionText1")
                    Label19.Text = rdr("SectionText2")
                    Label20.Text = rdr("SectionText3")

                    rdr.Close()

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
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    tlslblSectionNo.Text = "Section 194D"
                    tlslblSectionName.Text = "(Insurance commission to a resident)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True

                    Label18.Location = New System.Drawing.Point(20, 35)
                    Label19.Location = New System.Drawing.Point(20, 55)
                    ' The 194D labels are the widest at 375, ending at x=395, so the radios move
                    ' out to 425.
                    RadioButton1.Location = New System.Drawing.Point(425, 35)
                    RadioButton2.Location = New System.Drawing.Point(425, 55)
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
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                    tlslblSectionNo.Text = "Section 194H"
                    tlslblSectionName.Text = "(Commission or brokerage to a resident)"
                    pnl193OptionSelect.Height = 200
                    pnl193OptionSelect.Width = 500
                    pnl193OptionSelect.Enabled = True

                    Label18.Location = New System.Drawing.Point(20, 35)
                    Label19.Location = New System.Drawing.Point(20, 55)
                    ' The 194H labels are only 150 wide, ending at x=170, but the radios stay at
                    ' 250, leaving an 80-pixel gap.
                    RadioButton1.Location = New System.Drawing.Point(250, 35)
                    RadioButton2.Location = New System.Drawing.Point(250, 55)
                    Label18.Height = 20
                    Label18.Width = 150
                    Label19.Height = 20
                    Label19.Width = 150

                Case "194I"
                    ' Section 194I does not use the inline layout; I1941 does all of its set-up.
                    I1941()
                Case "194J"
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

                    Label18.Location = New System.Drawing.Point(20, 35)
                    Label19.Location = New System.Drawing.Point(20, 55)
                    RadioButton1.Location = New System.Drawing.Point(350, 35)
                    RadioButton2.Location = New System.Drawing.Point(350, 55)
                    Label18.Height = 20
                    Label18.Width = 300
                    Label19.Height = 20
                    Label19.Width = 250

                ' Section 195 uses two sets of options, RadioButton1–10 and RadioButton21–30. Both
                ' branches show the panel, disable btnDecrease, enable btnIncrease, and lay out
                ' the first set through RadioBFirstVisible and Sec195First.
                Case "195"
                    If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And
                    RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And
                    RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And
                    RadioButton10.Checked = False And RadioButton21.Checked = False And RadioButton22.Checked = False And
                    RadioButton23.Checked = False And RadioButton24.Checked = False And RadioButton25.Checked = False And
                    RadioButton26.Checked = False And RadioButton27.Checked = False And RadioButton28.Checked = False And
                    RadioButton29.Checked = False And RadioButton30.Checked = False Then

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
                        ' Reached only when some option is already checked. If none of
                        ' RadioButton1–10 is checked, the checked one must be among 21–30.
                        ' PerformClick then runs btnIncrease's Click handler as if the user had
                        ' pressed it, moving on from the first set.
                        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And
                              RadioButton4.Checked = False And RadioButton5.Checked = False And RadioButton6.Checked = False And
                         RadioButton7.Checked = False And RadioButton8.Checked = False And RadioButton9.Checked = False And
                         RadioButton10.Checked = False Then
                            btnIncrease.PerformClick()
                        End If

                    End If

                ' The sections from here down only show or hide the non-domestic label and
                ' checkbox. They never make pnl193OptionSelect visible, even though it was brought
                ' to front and the groups were disabled above.
                Case "194B"
                    lblNonDomesticCheck.Visible = False
                    chkNonDomesticCheck.Visible = False

                ' One case catches all four codes; each matches its full text, not a prefix.
                Case "194BA", "194BB", "194BP", "194BAP"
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


                ' Only the 196-series sections (196B, 196C, 196D and 196D(1A)) show the
                ' non-domestic checkbox. The match on "196D(1A)" needs the exact text, parentheses
                ' included.
                Case "196B"
                    lblNonDomesticCheck.Visible = True
                    chkNonDomesticCheck.Visible = True


                Case "196C"
                    lblNonDomesticCheck.Visible = True
                    chkNonDomesticCheck.Visible = True

                Case "196D"
                    lblNonDomesticCheck.Visible = True
                    chkNonDomesticCheck.Visible = True

                Case "196D(1A)"
                    lblNonDomesticCheck.Visible = True
                    chkNonDomesticCheck.Visible = True
            End Select

        Catch ex As Exception
            ' The error message is shown to the user first, and the exception is then logged.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub


#End Region



End Class

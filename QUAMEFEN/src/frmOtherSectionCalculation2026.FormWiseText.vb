' Sets the captions, tooltips, notes and some positions on this tax-statement entry form to match
' the current return type (gCurrentFormCode), the financial year (gCurrentFinyear), the recipient
' type (RecptType1), the date in DateTimePicker1 and the selected section code. TextChangeFormWise
' reads those values directly, so it should run after they are set, and again whenever any of them
' changes. Most captions go through SetHtmlText, which leaves a control alone if it already holds
' HTML markup, with Lbl13 as the one exception. Option Compare Text makes every string comparison
' here case-insensitive, including the form-code and recipient-type Select Case tests.
Option Compare Text
Imports Telerik.WinControls
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Remembers the original Top of chkIsGrossedUp the first time the 27Q layout is applied. The
    ''' 27Q branch then offsets from this saved value rather than from the current Top, so repeated
    ''' calls do not move the checkbox further each time. For example, a base of 100 gives 110 on
    ''' every call, not 110, 120, 130.
    ''' </summary>
    Private grossedUpBaseTop As Integer? = Nothing

    ''' <summary>
    ''' Rebuilds the form-specific captions in one pass: a per-form Select Case, then year-based
    ''' texts for the non-filer and 206C options, then SHEC visibility, then clearing SelectOption.
    ''' A form code other than 24Q, 26Q, 27Q or 27EQ matches no case, but the year-based steps after
    ''' the Select still run.
    ''' </summary>
    Public Sub TextChangeFormWise()
        ' Both tooltip providers are cleared first because later tooltips are set only under some
        ' conditions. Without this, a tooltip from an earlier form code, recipient type or date
        ' would stay attached after the conditions no longer hold.
        tooltip419a.RemoveAll()
        tooltip419b.RemoveAll()
        Select Case gCurrentFormCode
            Case "24Q"
                SetHtmlText(Lbl13, "E. Employee reference no provided by the employer")
                SetHtmlText(Lbl15, "C. Deductee's PAN")
                SetHtmlText(Lbl14, "D. Name of the Employee")

                SetHtmlText(Lbl1, "F. Section Code")
                SetHtmlText(Lbl3, "G. Date of payment/Credited (dd/mm/yyyy)")
                SetHtmlText(Lbl24, "H. Date of deduction (dd/mm/yyyy)")
                SetHtmlText(LblAmtPayment, "I. Amount Paid/ Credited")

                Lbl4.Text = "TDS"
                Lbl5.Text = "Surcharge"
                ' From financial year 2018 the third tax component is captioned as a combined cess
                ' and Lbl7 is not relabelled. Lbl7 and its SHEC inputs are hidden further down for
                ' those years.
                If (gCurrentFinyear > 2017) Then
                    Lbl6.Text = "Health and Education cess"

                Else
                    Lbl6.Text = "Education cess"
                    Lbl7.Text = "SHEC"
                End If

                SetHtmlText(LblTaxDeductedandPayable, "J. Total Tax Deducted")
                SetHtmlText(LblTaxDeducted, "L. Total Tax Deposited")
                SetHtmlText(LblReason, "N. Reason for non-deduction/lower deduction/higher deduction")
                SetHtmlText(LblCertificateno, "O. Certificate number(s) of the certificate under section 395(1)")
            Case "26Q"
                ' The deductee code is derived from RecptType1 by passing it through
                ' General.GetRecipientCodeFromType and then General.RecipientTypeCode. It is
                ' assigned to Text directly, but SetHtmlText would overwrite Lbl13 in any case.
                Lbl13.Text = "Deductee code :  " & (General.RecipientTypeCode(General.GetRecipientCodeFromType(RecptType1))) & ""
                SetHtmlText(Lbl15, "C. PAN of deductee")
                SetHtmlText(Lbl14, "D. Name of the deductee")
                SetHtmlText(Lbl1, "E. Section of payment")
                SetHtmlText(Lbl3, "F. Date of payment/credit (dd/mm/yyyy)")
                SetHtmlText(LblAmtPayment, "G. Amount paid/credited")
                SetHtmlText(LblAmtPaymentA, "H. Amount of cash withdrawal in excess of Rs. 1 crore")

                ' Co-operative societies get the 3 crore wording and every other recipient type
                ' gets the 1 crore wording. The match is case-insensitive because of Option
                ' Compare Text.
                Select Case RecptType1
                    Case "Co-operative Society"
                        chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
                        SetHtmlText(LblAmtPaymentA, "I. Amount of cash withdrawal which is in excess of Rs. 3 crore")
                        ' "And" does not short-circuit, so both the year test and the date test
                        ' are always evaluated. The string literal is converted to a Date for the
                        ' comparison, and the tooltip is attached only when both tests pass.
                        If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                            tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
                        End If

                        lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"

                    Case Else
                        chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
                        SetHtmlText(LblAmtPaymentA, "H.  Amount of cash withdrawal in excess of Rs. 1 crore")
                        If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                            tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
                        End If

                        lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                End Select

                ' Applies only when the selected section code is exactly "393(3)-5.D(b)", the year
                ' is 2020 or later and the picked date is on or after the literal. It shows the
                ' 194NF checkbox in the name column and rewrites the withdrawal captions set just
                ' above.
                If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2020 And DateTimePicker1.Value >= "01/07/2020" And cmbOtherSectionCode.Text = "393(3)-5.D(b)" Then
                    chkBox194N3Preceeding.Left = Lbl14.Left
                    chkBox194N3Preceeding.Visible = True
                    TxtPaymentAmtB.Visible = False
                    LblAmtPaymentB.Visible = False

                    ' This second recipient-type switch overwrites the captions from the first
                    ' one. For example, a non-co-operative recipient starts with "H. Amount of
                    ' cash withdrawal…" and ends with "I. Amount of cash withdrawal in excess Rs.
                    ' 1 crore". It also sets the 20-lakh caption and tooltip on LblAmtPaymentB.
                    Select Case RecptType1
                        Case "Co-operative Society"
                            chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
                            SetHtmlText(LblAmtPaymentA, "I. Amount of cash withdrawal in excess Rs. 3 crore")
                            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
                            End If

                            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"

                            tooltip419b.SetToolTip(LblAmtPaymentB, "Amount of cash withdrawal which is in excess Rs. 20 lakh but does not exceed Rs. 3 crore for cases covered by sub-clause (a) of clause (ii) of first proviso read with third proviso to section 194N (in case of co-operative societies)")
                            SetHtmlText(LblAmtPaymentB, "J. Amount of cash withdrawal in excess Rs. 20 lakhs")

                        Case Else
                            chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
                            SetHtmlText(LblAmtPaymentA, "I. Amount of cash withdrawal in excess Rs. 1 crore")
                            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
                            End If

                            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"

                            tooltip419b.SetToolTip(LblAmtPaymentB, "Amount of cash withdrawal which is in excess Rs. 20 lakh but does not exceed Rs. 1 crore for cases covered by sub- clause (a) of clause (ii) of first proviso to section 194N (except co-operative societies)")
                            SetHtmlText(LblAmtPaymentB, "J. Amount of cash withdrawal in excess Rs. 20 lakhs")
                    End Select

                    ' Fixed pixel positions place the B amount row (Top 52) above the A amount row
                    ' (Top 75). Each label is aligned with its text box.
                    LblAmtPaymentB.Top = 52
                    LblAmtPaymentA.Top = 75
                    TxtPaymentAmtA.Top = 75
                    TxtPaymentAmtB.Top = 52
                End If

                Label34.Text = "Date of deposit (dd/mm/yyyy)"

                ' In 26Q the component captions are indented by seven spaces, while 24Q, 27Q and
                ' 27EQ use the bare words.
                Lbl4.Text = Space(7) & "TDS"
                Lbl5.Text = Space(7) & "Surcharge"
                If (gCurrentFinyear > 2017) Then
                    Lbl6.Text = Space(7) & "Health and Education cess"

                Else
                    Lbl6.Text = Space(7) & "Education cess"
                    Lbl7.Text = Space(7) & "SHEC"
                End If

                SetHtmlText(LblTaxDeductedandPayable, "J. Total tax deducted")
                ' The second line is indented with non-breaking spaces, which only take effect if
                ' the control renders the text as HTML.
                SetHtmlText(RadLabel2, "K. Total amount of tax deducted as mentioned in Column (J)" & vbCrLf & "&nbsp;&nbsp;&nbsp;&nbsp; has been deposited (Yes/No)")
                SetHtmlText(LblTaxDeducted, "L. Total tax deposited")
                SetHtmlText(Label9, "M. Rate at which tax deducted")
                SetHtmlText(Lbl24, "N. Date of deduction")
                ' The four non-breaking spaces sit inside a white-coloured span, indenting the
                ' continuation line by the same amount as the "O. " prefix above it.
                SetHtmlText(LblReason, "O. Reason for non-deduction/Lower deduction/Higher" & vbCrLf & "<span style='color:#FFFFFF;'>&nbsp;&nbsp;&nbsp;&nbsp;</span>deduction/Threshold/Transporter")
                SetHtmlText(LblCertificateno, "P. Certificate number of certificate issued under section 395" & vbCrLf & "<span style='color:#FFFFFF;'>&nbsp;&nbsp;&nbsp;&nbsp;</span>for non-deduction/lower deduction")

                ' From financial year 2025 the threshold checkbox is shown in the date column on
                ' the payment-amount row. Its caption reflects the Checked state at the moment
                ' this method runs.
                If gCurrentFinyear >= 2025 Then
                    threshLimit.Left = Lbl3.Left
                    threshLimit.Top = TxtPaymentAmt.Top
                    If threshLimit.Checked Then
                        threshLimit.Text = "Payment/Credit exceed threshold limit (Yes)"
                    Else
                        threshLimit.Text = "Payment/Credit exceed threshold limit (No)"
                    End If
                    threshLimit.Visible = True
                End If
                ' The Form No. 121 identifier field is made visible and editable for every 26Q
                ' statement, with no year or section condition.
                lblUniqueIdForm121.Visible = True
                txtUniqueIdForm121.Visible = True
                txtUniqueIdForm121.Enabled = True
                SetHtmlText(lblUniqueIdForm121, "Q. Mention value of Unique Identification Number of Form No. 121.")

            Case "27Q"
                ' The second withdrawal amount is hidden for 27Q before any section-specific
                ' handling, so it stays hidden even when the 393(3)-5.D(b) block below runs.
                TxtPaymentAmtB.Visible = False
                LblAmtPaymentB.Visible = False
                SetHtmlText(lblDedTIN, "E. Tax Identification/Unique Identification Number")
                SetHtmlText(Lbl13, "I. Deductee code :  " & (General.RecipientTypeCode(General.GetRecipientCodeFromType(RecptType1))) & " (Status)")
                SetHtmlText(Lbl15, "C. PAN of deductee")
                SetHtmlText(Lbl14, "D. Name of deductee")
                SetHtmlText(lblDedAddress, "F. Address of deductee in country of residence")
                SetHtmlText(lblDedEmailId, "G. Email ID of deductee")
                SetHtmlText(lblDedContactNo, "H. Contact number of deductee")
                SetHtmlText(Lbl1, "J. Section of payment")
                SetHtmlText(Lbl3, "N. Date of payment/credit (dd/mm/yyyy)")
                SetHtmlText(LblAmtPayment, "O. Amount paid/credited")
                SetHtmlText(chkIsGrossedUp, "P. Is Amount Grossed up" & vbCrLf & "as per Sec.393(10)")
                ' Captures the base position only once, so the +10 offset stays fixed across
                ' repeated calls.
                If Not grossedUpBaseTop.HasValue Then grossedUpBaseTop = chkIsGrossedUp.Top
                chkIsGrossedUp.Top = grossedUpBaseTop.Value + 10
                ' This "Q." caption is a default that the recipient-type switch below replaces. A
                ' co-operative society ends with the "R." 3 crore caption.
                SetHtmlText(LblAmtPaymentA, "Q. Amount of cash withdrawal in excess of Rs. 1 crore")

                Select Case RecptType1
                    Case "Co-operative Society"
                        chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
                        SetHtmlText(LblAmtPaymentA, "R. Amount of cash withdrawal in excess of Rs. 3 crore")
                        If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                            tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
                        End If

                        lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"

                    Case Else
                        chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
                        SetHtmlText(LblAmtPaymentA, "Q. Amount of cash withdrawal in excess of Rs. 1 crore")
                        If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                            tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
                        End If

                        lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                End Select


                SetHtmlText(RadLabel2, "T. Total amount of tax deducted as mentioned in Column (S)" & vbCrLf & "&nbsp;&nbsp;&nbsp;&nbsp; has been deposited (Yes/No)")
                ' This repeats the 26Q special case for 27Q with the 27Q column letters. Unlike
                ' 26Q, it sets a 20-lakh tooltip for co-operative societies only and does not set
                ' a caption on LblAmtPaymentB.
                If gCurrentFormCode = "27Q" And gCurrentFinyear >= 2020 And DateTimePicker1.Value >= "01/07/2020" And cmbOtherSectionCode.Text = "393(3)-5.D(b)" Then
                    chkBox194N3Preceeding.Left = Lbl14.Left
                    chkBox194N3Preceeding.Visible = True
                    TxtPaymentAmtB.Visible = False
                    LblAmtPaymentB.Visible = False

                    Select Case RecptType1
                        Case "Co-operative Society"
                            chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
                            SetHtmlText(LblAmtPaymentA, "R. Amount of cash withdrawal in excess of Rs. 3 crore")
                            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
                            End If

                            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
                            tooltip419b.SetToolTip(LblAmtPaymentB, "Amount of cash withdrawal which is in excess of Rs. 20 lakh but does not exceed Rs. 3 crore for cases covered by sub-clause (a) of clause (ii) of first proviso read with third proviso to section 194N (in case of co-operative societies)")

                        ' This branch does not reset lblMsg26Q194I194A, so the 1 crore note set by
                        ' the earlier switch remains.
                        Case Else
                            chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
                            SetHtmlText(LblAmtPaymentA, "Q. Amount of cash withdrawal in excess of Rs. 1 crore")
                            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore for cases covered by sub clause (b) of clause (ii) of first proviso to section 194N (except co-operative societies)")
                            End If

                    End Select

                    ' Uses the same fixed positions as 26Q: the B row at 52 and the A row at 75.
                    LblAmtPaymentB.Top = 52
                    LblAmtPaymentA.Top = 75
                    TxtPaymentAmtA.Top = 75
                    TxtPaymentAmtB.Top = 52
                End If


                Lbl4.Text = "TDS"
                Lbl5.Text = "Surcharge"
                If (gCurrentFinyear > 2017) Then
                    Lbl6.Text = "Health and Education cess"

                Else
                    Lbl6.Text = "Education cess"
                    Lbl7.Text = "SHEC"
                End If

                SetHtmlText(Label9, "W. Rate at which tax deducted")
                SetHtmlText(LblTaxDeductedandPayable, "S. Total tax deducted")
                SetHtmlText(LblTaxDeducted, "U. Total tax deposited")
                SetHtmlText(Lbl24, "V. Date of deduction")
                SetHtmlText(LblReason, "AB. Remarks for Reason (details in help file)")
                SetHtmlText(LblCertificateno, "AC. Certificate number(s) of the certificate" & vbCrLf & Space(8) & "&nbsp;&nbsp;&nbsp;&nbsp; under section 395(1)/395(2)")
                SetHtmlText(LblTDSrateITACT, "Z. Whether TDS rate of TDS is IT act (a) and DTAA (b)")
                SetHtmlText(LblNatureRemittance, "K. Nature of remittance")
                SetHtmlText(LblUniqueAck15CA, "AA. Unique acknowledgement number of " & vbCrLf & Space(8) & "&nbsp;&nbsp;&nbsp;&nbsp; Form No.15CA [FN 144], if applicable")
                SetHtmlText(LblCountryRemittance, "L. Country of residence of deductee")
                SetHtmlText(Label34, "Date of deposit (dd/mm/yyyy)")

            Case "27EQ"
                ' 27EQ is a collection statement, so the captions use collectee, collection code
                ' and TCS wording in place of deductee and deduction.
                SetHtmlText(Lbl13, "F. Collectee code :  " & General.RecipientTypeCode(General.GetRecipientCodeFromType(RecptType1)) & "")
                SetHtmlText(Lbl15, "C. PAN of the Collectee")
                SetHtmlText(Lbl14, "D. Name of the Collectee")
                Lbl25.Text = "Total value of transactions"
                SetHtmlText(Lbl3, "J. Date on which amount received/debited (dd/mm/yyyy)")
                SetHtmlText(Lbl1, "K. Collection Code")
                SetHtmlText(LblAmtPayment, "I. Amount received/debited")


                Lbl4.Text = "TCS"
                Lbl5.Text = "Surcharge"
                If (gCurrentFinyear > 2017) Then
                    Lbl6.Text = "Health and Education cess"
                Else
                    Lbl6.Text = "Education cess"
                    Lbl7.Text = "SHEC"
                End If

                SetHtmlText(LblTaxDeductedandPayable, "L. Total tax collected")
                SetHtmlText(LblTaxDeducted, "N. Total tax deposited")
                SetHtmlText(Lbl24, "O. Date of collection (dd/mm/yyyy)")
                SetHtmlText(LblReason, "Q. Reason for lower collection/collection at higher rate")
                SetHtmlText(LblCertificateno, "R. Certificate number under section 395 (3)")
                ' These captions are assigned to Text directly, so they replace existing text even
                ' when it contains HTML markup.
                lblChallanDeposited.Text = "Challan no for TDS deposited"
                lblDateOfChallan.Text = "Date of deposit of challan"
                SetHtmlText(lblWhetherLiableTDS, "S. TCS Applicabilty u/s 394(5)")

                SetHtmlText(RadLabel2, "M. Total amount of tax deducted as mentioned in Column(J)" & vbCrLf & "&nbsp;&nbsp;&nbsp;&nbsp; has been deposited (Yes/No)")
                SetHtmlText(Label9, "P. Rate at which tax collected")
                Label34.Text = "Date of deposit (dd/mm/yyyy)"

        End Select

        ' The 2022 test comes first, so the 2021 branch covers only years from 2021 up to below
        ' 2022. In those years it also relabels the two 206C options. Years before 2021 keep
        ' whatever text the controls already have.
        If gCurrentFinyear >= 2022 Then
            NonFiler206AB_CCA.Text = "Non filers (Return not filed for 1 AY prior to current A.Y.)"
        ElseIf gCurrentFinyear >= 2021 Then
            NonFiler206AB_CCA.Text = "Non filers (Return not filed for 2 AY prior to current A.Y.)"
            TaxCollectible206C.Text = "Tax not collectible under any other provision of sec. 206C."
            TaxDeductible206C.Text = "Tax not deductible or deducted under any provision of the act."
        End If

        ' The SHEC label and its three inputs are shown only up to financial year 2017. This
        ' matches the cess captions set above, where Lbl7 gets "SHEC" only in the 2017-or-earlier
        ' branches.
        If gCurrentFinyear > 2017 Then
            Lbl7.Visible = False
            txtOtherRateSHECAct.Visible = False
            txtOtherRateSHECOth.Visible = False
            TxtSHECPres.Visible = False

        Else
            Lbl7.Visible = True
            txtOtherRateSHECAct.Visible = True
            txtOtherRateSHECOth.Visible = True
            TxtSHECPres.Visible = True

        End If

        ' SelectOption is cleared at the end of every call, whichever form code was handled.
        SelectOption = ""
    End Sub
    ''' <summary>
    ''' Writes a caption unless the control already holds HTML markup, detected by a
    ''' case-insensitive search for "&lt;html" in its trimmed text. Lbl13 is the exception and is
    ''' always overwritten, so its code text can refresh when the recipient type changes. A Nothing
    ''' control is ignored.
    ''' </summary>
    Sub SetHtmlText(ByVal ctrl As Control, ByVal text As String)

        If ctrl Is Nothing Then
            Exit Sub
        End If


        ' "Or" evaluates both sides. A label whose text is "<html>…" keeps that text unless it is
        ' Lbl13, while a plain-text label is always replaced.
        If (Not ctrl.Text.Trim.ToLower.Contains("<html")) Or ctrl.Name = "Lbl13" Then
            ctrl.Text = text
        End If

    End Sub

    ''' <summary>
    ''' Maps a quarter number to its three month numbers as a parenthesised, comma-separated list.
    ''' For example, 3 gives "(7,8,9)" and 4 gives "(10,11,12)".
    ''' </summary>
    Function GetChMonth(ByVal iQuarter As Integer) As String
        Select Case iQuarter
            Case 1
                GetChMonth = "(1,2,3)"
            Case 2
                GetChMonth = "(4,5,6)"
            Case 3
                GetChMonth = "(7,8,9)"
            Case 4
                GetChMonth = "(10,11,12)"
            ' Any out-of-range quarter, such as 0 or 5, falls back to the first quarter's months,
            ' "(1,2,3)".
            Case Else
                GetChMonth = "(1,2,3)"
        End Select
    End Function

End Class

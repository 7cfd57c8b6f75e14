' Resets the entry controls of a tax calculation form and relabels its fields to match the return
' form being worked on. BlankControl clears the rate group and the amount group, and BlankControl1
' clears only the amount group. BlankControlAfterSave blanks the four present-value boxes and
' TextBox12 directly. All three set TxtPaymentAmt back to "0" and uncheck both checkboxes.
' TextChangeFormWise reads the shared gCurrentFormCode and gCurrentFinyear, so both must be set
' before it is called. Option Compare Text makes the form-code comparisons case-insensitive, so
' "27eq" matches "27EQ".
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fullest reset: both group boxes are passed to clear, then the payment amount and both
    ''' checkboxes are reset.
    ''' </summary>
    Friend Sub BlankControl()
        clear(Me.grpOtherRateTaxDeduction)
        clear(Me.grpOtherAmtTaxDeducted)
        ' The payment amount gets "0" rather than an empty string, unlike the text boxes blanked
        ' in BlankControlAfterSave.
        TxtPaymentAmt.Text = "0"

        chkNonDomesticCheck.Checked = False
        chkSurchargeCheck.Checked = False
    End Sub

    ''' <summary>
    ''' Same as BlankControl except that grpOtherRateTaxDeduction is left alone, so rate entries
    ''' survive while the amount fields are reset.
    ''' </summary>
    Friend Sub BlankControl1()
        clear(Me.grpOtherAmtTaxDeducted)
        TxtPaymentAmt.Text = "0"

        chkNonDomesticCheck.Checked = False
        chkSurchargeCheck.Checked = False
    End Sub
    ''' <summary>
    ''' Does not call clear; it empties only the named text boxes and leaves every other control in
    ''' the groups as it is.
    ''' </summary>
    Public Sub BlankControlAfterSave()
        TxtTDSPres.Text = ""
        TxtSurPres.Text = ""
        TxtECessPres.Text = ""
        TxtSHECPres.Text = ""
        TextBox12.Text = ""
        TxtPaymentAmt.Text = "0"

        chkNonDomesticCheck.Checked = False
        chkSurchargeCheck.Checked = False
    End Sub

    ''' <summary>
    ''' Only the four codes 24Q, 26Q, 27Q and 27EQ are handled. Any other code changes no label, so
    ''' the captions from the last matching call remain.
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

            ' The year test picks the reason caption. For example, gCurrentFinyear 2009 gives the
            ' A/B wording, while 2010 or later lists codes A/B/C/T/Y.
            If gCurrentFinyear < 2010 Then
                LblReason.Text = "326 Reason(A for lower deduction if any/B for non-deduction)"
            Else
                LblReason.Text = "326 Reasons (A/B/C/T/Y)" & vbCrLf & "Details in help file)"
            End If
        ElseIf gCurrentFormCode = "26Q" Then
            ' 26Q and 27Q relabel Lbl13 as a deductee code, whereas 24Q uses an employee reference
            ' number.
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
                LblReason.Text = "428 Reasons (A/B/C/T/Y)" & vbCrLf & "Details in help file"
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
                LblReason.Text = "728 Reasons (A/B/C/T/Y)" & vbCrLf & "Details in help file"
            End If
        ElseIf gCurrentFormCode = "27EQ" Then
            ' 27EQ is a collection form, so its captions say TCS and collection where the other
            ' codes say TDS and deduction.
            Lbl13.Text = "Party Code"
            Lbl15.Text = "666  PAN Number of Party"
            Lbl14.Text = "667  Name of the Party"
            ' Lbl25 is set only in this branch. After switching from 27EQ to another code it keeps
            ' this purchase-value caption.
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
                LblReason.Text = "679 Reasons (A/B/C/T/Y)" & vbCrLf & "Details in help file"
            End If
        End If

    End Sub
End Class

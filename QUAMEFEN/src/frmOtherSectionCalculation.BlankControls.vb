' Resets the entry controls of this tax deduction or collection form and relabels its fields for
' the return form in use. Option Compare Text makes every string comparison here case-insensitive,
' so a form code of "27q" matches "27Q". The three blanking routines differ in how much they
' clear. TextChangeFormWise sets field captions from the global form code and financial year.
Option Compare Text

Imports Telerik.WinControls
Imports System.Windows.Forms

Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Full reset: passes both group boxes to clear, sets the payment amount to "0" and unticks the
    ''' non-domestic and surcharge boxes.
    ''' </summary>
    Friend Sub BlankControl()
        clear(grpOtherRateTaxDeduction)
        clear(grpOtherAmtTaxDeducted)
        TxtPaymentAmt.Text = "0"
        chkNonDomesticCheck.Checked = False
        chkSurchargeCheck.Checked = False
    End Sub
    ''' <summary>
    ''' Same as BlankControl except that grpOtherRateTaxDeduction is not passed to clear, so the
    ''' rate entries survive for the next record.
    ''' </summary>
    Friend Sub BlankControl1()
        clear(grpOtherAmtTaxDeducted)
        TxtPaymentAmt.Text = "0"
        chkNonDomesticCheck.Checked = False
        chkSurchargeCheck.Checked = False
    End Sub
    ''' <summary>
    ''' Empties the four rate text boxes and TextBox12 instead of calling clear on a whole group. It
    ''' resets the payment amount and both check boxes the same way the other two routines do.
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
        ' And evaluates both sides, and the form code test ignores case. For example, "27Q" with
        ' year 2013 unticks CheckBox2 and CheckBox3, while year 2012 or form "26Q" leaves them as
        ' they were.
        If gCurrentFormCode = "27Q" And gCurrentFinyear >= 2013 Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Only the four codes 24Q, 26Q, 27Q and 27EQ are handled. Any other code leaves every caption
    ''' unchanged, and Lbl25 is set only in the 27EQ branch.
    ''' </summary>
    Public Sub TextChangeFormWise()

        If gCurrentFormCode = "24Q" Then
            Lbl13.Text = "314  Employee reference no provided by the employer"
            Lbl15.Text = "315  PAN of the employee"
            Lbl14.Text = "316  Name of the employee"
            Lbl3.Text = "317  Date of payment/credit"
            LblAmtPayment.Text = "318  Taxable amount on which tax deducted"
            Lbl4.Text = "319  TDS"
            Lbl5.Text = "320  Surcharge"
            Lbl6.Text = "321  Education cess"
            Lbl7.Text = "321  SHEC"
            LblTaxDeductedandPayable.Text = "322  Total tax deducted"
            LblTaxDeducted.Text = "323  Total tax deposited"
            Lbl24.Text = "324  Date of deduction"
            ' The year split picks the reason caption. For example, 2009 gets the two-option A/B
            ' text, while 2010 or later gets the A/B/C/T/Y list on two lines joined by vbCrLf.
            If gCurrentFinyear < 2010 Then
                LblReason.Text = "326 Reason(A for lower deduction if any/B for non-deduction)"
            Else
                LblReason.Text = "326 Reasons (A/B/C/T/Y)" & vbCrLf & "details in help file)"
            End If
        ElseIf gCurrentFormCode = "26Q" Then
            Lbl13.Text = "Deductee code"
            Lbl15.Text = "416  PAN of deductee"
            Lbl14.Text = "417  Name of deductee"
            Lbl3.Text = "418  Date of payment/credit"
            LblAmtPayment.Text = "419  Amount paid/credited"
            Lbl4.Text = "421  TDS"
            Lbl5.Text = "422  Surcharge"
            Lbl6.Text = "423  Education cess"
            Lbl7.Text = "423  SHEC"
            LblTaxDeductedandPayable.Text = "424  Total tax deducted"
            LblTaxDeducted.Text = "425  Total tax deposited"
            Lbl24.Text = "426  Date of deduction"
            If gCurrentFinyear < 2010 Then
                LblReason.Text = "428 Reason(A for lower deduction if any/B for non-deduction)"
            Else
                LblReason.Text = "428 Reasons (A/B/C/T/Y)" & vbCrLf & "details in help file"
            End If
        ElseIf gCurrentFormCode = "27Q" Then
            Lbl13.Text = "Deductee code"
            Lbl15.Text = "716  PAN of deductee"
            Lbl14.Text = "717  Name of deductee"
            Lbl3.Text = "718  Date of payment/credit"
            LblAmtPayment.Text = "719  Amount paid/credited"
            Lbl4.Text = "721  TDS"
            Lbl5.Text = "722  Surcharge"
            Lbl6.Text = "723  Education cess"
            Lbl7.Text = "723  SHEC"
            LblTaxDeductedandPayable.Text = "724  Total tax deducted"
            LblTaxDeducted.Text = "725  Total tax deposited"
            Lbl24.Text = "726  Date of deduction"
            If gCurrentFinyear < 2010 Then

                LblReason.Text = "728 Reason(A for lower deduction if any/B for non-deduction)"
            Else
                LblReason.Text = "728 Reasons (A/B/C/T/Y)" & vbCrLf & "details in help file"

            End If

        ElseIf gCurrentFormCode = "27EQ" Then

            ' The 27EQ captions use collection and party wording (TCS, "Date of collection") in
            ' place of deduction and deductee.
            Lbl13.Text = "Party code"
            Lbl15.Text = "666  PAN number of party"
            Lbl14.Text = "667  Name of the party"
            Lbl25.Text = "668  Total value of purchase (Rs.)"
            Lbl3.Text = "670  Date on which amount received/debited"
            LblAmtPayment.Text = "669  Amount paid/credited"
            Lbl4.Text = "672  TCS"
            Lbl5.Text = "673  Surcharge"
            Lbl6.Text = "674  Education cess"
            Lbl7.Text = "674  SHEC"
            LblTaxDeductedandPayable.Text = "675  Total tax collected"
            LblTaxDeducted.Text = "676  Total tax deposited"
            Lbl24.Text = "677  Date of collection"
            If gCurrentFinyear < 2010 Then
                LblReason.Text = "679 Reason(A for lower collection if any/B for non-collection)"
            Else
                LblReason.Text = "679 Reasons (A/B/C/T/Y)" & vbCrLf & "details in help file"

            End If
        End If
    End Sub

End Class

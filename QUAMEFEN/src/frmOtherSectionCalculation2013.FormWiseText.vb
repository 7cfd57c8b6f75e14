' Relabels the fields of the other-section deduction form to suit the return type in
' gCurrentFormCode (24Q, 26Q, 27Q or 27EQ) and the year in gCurrentFinyear. For cash withdrawals
' it also uses the recipient type in RecptType1, the section code in cmbOtherSectionCode and the
' date in DateTimePicker1. TextChangeFormWise reads that shared form state and writes captions,
' tooltips, positions and visibility. It works only from the state at the moment it runs, so its
' output stays as set until it is called again. Option Compare Text makes every string match here
' ignore case. GetChMonth is a separate helper that turns a quarter number into its month numbers.
Option Compare Text

Imports System.IO
Imports DataAccessLayer.Connection
Imports DataAccessLayer.General
Imports System.Math
Imports System
Imports System.Object
Imports System.Data.SqlClient
Imports System.String


Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

  ''' <summary>
  ''' Sets every form-dependent caption in one pass. A Select Case on the form code fills the
  ''' numbered field labels, then year rules common to all forms set the non-filer captions and show
  ''' or hide the SHEC controls. If the form code matches none of the four cases, the labels keep
  ''' their earlier text but the year rules still run.
  ''' </summary>
  Public Sub TextChangeFormWise()
    ' Both tooltips are cleared first so that a hint from an earlier call goes away once its
    ' conditions (section 194NF, a date from July 2023) no longer hold. Each branch below adds
    ' back only the hints that apply now.
    tooltip419a.RemoveAll()
    tooltip419b.RemoveAll()
    ' The match ignores case because of Option Compare Text, so a code of "26q" still takes the
    ' 26Q branch.
    Select Case (gCurrentFormCode)

      Case "24Q"
        ' The 24Q captions use employee wording and field numbers 315 to 329. This branch sets no
        ' deductee code, cash-withdrawal caption or tooltip.
        Lbl13.Text = "315  Employee reference no provided by" & vbNewLine & Space(7) & " the employer"
        Lbl15.Text = "316  PAN of the employee"
        Lbl14.Text = "317  Name of the employee"
        Lbl1.Text = "318  Section of payment"
        Lbl3.Text = "319  Date of payment/credit"
        Lbl24.Text = "320  Date of deduction"
        LblAmtPayment.Text = "321  Amount paid/credited"
        Lbl4.Text = "322  TDS"
        Lbl5.Text = "323  Surcharge"
        ' From year 2018 there is one combined cess caption. Up to 2017, education cess and SHEC
        ' are separate fields that share number 324. Lbl7 is relabelled only in the older case,
        ' and the end of the method hides it otherwise.
        If gCurrentFinyear > 2017 Then
          Lbl6.Text = "324  Health and Education cess"
        Else
          Lbl6.Text = "324  Education cess"
          Lbl7.Text = "324  SHEC"
        End If
        LblTaxDeductedandPayable.Text = "325  Total tax deducted"
        LblTaxDeducted.Text = "326  Total tax deposited"
        LblReason.Text = "328  Remarks for Reason (details in help file)"
        LblCertificateno.Text = "329  Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction"

      Case "26Q"
        ' The deductee code comes from the recipient type text through GetRecipientCodeFromType
        ' and then RecipientTypeCode, so this caption keeps the old code until the method runs
        ' again after the type changes.
        Lbl13.Text = "414  Deductee code :  " & RecipientTypeCode(GetRecipientCodeFromType(RecptType1)) & ""
        Lbl15.Text = "415  PAN of deductee"
        Lbl14.Text = "416  Name of deductee"
        Lbl1.Text = "417  Section of payment"
        Lbl3.Text = "418  Date of payment/credit"
        LblAmtPayment.Text = "419  Amount paid/credited"
        LblAmtPaymentA.Text = "419A  Amount of cash withdrawal in excess of Rs. 1 crore"
        ' Co-operative societies get the 3 crore threshold and 419D numbering, and every other
        ' recipient type gets 1 crore and 419A. The match is on the exact type text, ignoring
        ' case.
        Select Case RecptType1
          Case "Co-operative Society"
            chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
            LblAmtPaymentA.Text = "419D  Amount of cash withdrawal in excess of Rs. 3 crore"
            ' The date literal is converted to a Date for the comparison, and with And rather than
            ' AndAlso both conditions are always evaluated. For example, with year 2023 a picker
            ' date of 15 July 2023 adds the tooltip, but 30 June 2023 does not.
            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
              tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
            End If
            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"

          Case Else
            chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
            LblAmtPaymentA.Text = "419A  Amount of cash withdrawal in excess of Rs. 1 crore"
            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
              tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
            End If
            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
            LblAmtPaymentB.Text = "419B  Amount of cash withdrawal in excess of Rs. 20 lakhs"
        End Select
        ' The 194NF layout applies only when the form is 26Q, the year is 2020 or later, the
        ' picker date is on or after the literal and the section combo reads 194NF. It overwrites
        ' the numbering set just above (419D becomes 419F, 419A becomes 419C) and adds the 20 lakh
        ' B field with its tooltip.
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2020 And DateTimePicker1.Value >= "01/07/2020" And cmbOtherSectionCode.Text = "194NF" Then
          ' These controls are only ever made visible here, and nothing in this method hides them
          ' again.
          chkBox194N3Preceeding.Left = Lbl14.Left
          chkBox194N3Preceeding.Visible = True
          TxtPaymentAmtB.Visible = True
          LblAmtPaymentB.Visible = True
          Select Case RecptType1
            Case "Co-operative Society"
              chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
              LblAmtPaymentA.Text = "419F  Amount of cash withdrawal in excess of Rs. 3 crore"
              If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
              End If

              lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
              tooltip419b.SetToolTip(LblAmtPaymentB, "Amount of cash withdrawal which is in excess of Rs. 20 lakh but does not exceed Rs. 3 crore for cases covered by sub-clause (a) of clause (ii) of first proviso read with third proviso to section 194N (in case of co-operative societies)")
              LblAmtPaymentB.Text = "419E  Amount of cash withdrawal in excess of Rs. 20 lakhs"
            Case Else
              chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
              LblAmtPaymentA.Text = "419C  Amount of cash withdrawal in excess of Rs. 1 crore"
              If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
              End If
              lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
              tooltip419b.SetToolTip(LblAmtPaymentB, "Amount of cash withdrawal which is in excess of Rs. 20 lakh but does not exceed Rs. 1 crore for cases covered by sub- clause (a) of clause (ii) of first proviso to section 194N (except co-operative societies)")
              LblAmtPaymentB.Text = "419B  Amount of cash withdrawal in excess of Rs. 20 lakhs"
          End Select
          ' Places the 20 lakh B row above the crore A row, with the B label and box at Top 52 and
          ' A at 75. This method never moves them back.
          LblAmtPaymentB.Top = 52
          LblAmtPaymentA.Top = 75
          TxtPaymentAmtA.Top = 75
          TxtPaymentAmtB.Top = 52

        End If
        ' In 26Q the tax component captions carry no field number and are indented by seven spaces
        ' instead.
        Lbl4.Text = Space(7) & "TDS"
        Lbl5.Text = Space(7) & "Surcharge"
        If gCurrentFinyear > 2017 Then
          Lbl6.Text = Space(7) & "Health and Education cess"
        Else
          Lbl6.Text = Space(7) & "Education cess"
          Lbl7.Text = Space(7) & "SHEC"
        End If
        LblTaxDeductedandPayable.Text = "420  Total tax deducted"
        LblTaxDeducted.Text = "421  Total tax deposited"
        Lbl24.Text = "422  Date of deduction"
        If gCurrentFinyear > 2017 Then
          LblReason.Text = "424  Remarks for Reason (details in help file)"
        Else
          LblReason.Text = "424  Remarks for Reason (details in help file)"
        End If
        LblCertificateno.Text = "425  Certificate no. issued by the assessing officer u/s 197" & vbNewLine & Space(8) & "for non-deduction/lower deduction"
        ' From year 2025 the threshold checkbox sits at Lbl3's left edge and the payment amount
        ' box's top. Its caption shows Yes or No from Checked as it stands during this call.
        If gCurrentFinyear >= 2025 Then
          threshLimit.Left = Lbl3.Left
          threshLimit.Top = TxtPaymentAmt.Top
          If threshLimit.Checked = True Then
            threshLimit.Text = "Payment/Credit exceed threshold limit (Yes)"
          Else
            threshLimit.Text = "Payment/Credit exceed threshold limit (No)"
          End If
          threshLimit.Visible = True
        End If

      Case "27Q"
        ' 27Q follows the 26Q pattern with numbers 716 to 734, accepts PAN or Aadhaar, and adds
        ' four remittance fields at the end.
        Lbl13.Text = "716  Deductee code :  " & RecipientTypeCode(GetRecipientCodeFromType(RecptType1)) & ""
        Lbl15.Text = "717  PAN/Aadhaar Number of the deductee"
        Lbl14.Text = "718  Name of deductee"
        Lbl1.Text = "719  Section of payment"
        Lbl3.Text = "720  Date of payment/credit"
        LblAmtPayment.Text = "721  Amount paid/credited"
        LblAmtPaymentA.Text = "720A  Amount of cash withdrawal in excess of Rs. 1 crore"
        Select Case RecptType1
          Case "Co-operative Society"
            chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
            LblAmtPaymentA.Text = "720D  Amount of cash withdrawal in excess of Rs. 3 crore"
            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
              tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
            End If
            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
          Case Else
            chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
            LblAmtPaymentA.Text = "720A  Amount of cash withdrawal in excess of Rs. 1 crore"
            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
              tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
            End If
            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
        End Select
        ' Unlike 26Q, here the 20 lakh B caption is set for every recipient type before the 194NF
        ' check.
        LblAmtPaymentB.Text = "720B  Amount of cash withdrawal in excess of Rs. 20 lakhs"
        If gCurrentFormCode = "27Q" And gCurrentFinyear >= 2020 And DateTimePicker1.Value >= "01/07/2020" And cmbOtherSectionCode.Text = "194NF" Then
          chkBox194N3Preceeding.Left = Lbl14.Left
          chkBox194N3Preceeding.Visible = True
          TxtPaymentAmtB.Visible = True
          LblAmtPaymentB.Visible = True
          Select Case RecptType1
            Case "Co-operative Society"
              chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
              LblAmtPaymentA.Text = "720F  Amount of cash withdrawal in excess of Rs. 3 crore"
              If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
              End If
              lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
              tooltip419b.SetToolTip(LblAmtPaymentB, "Amount of cash withdrawal which is in excess of Rs. 20 lakh but does not exceed Rs. 3 crore for cases covered by sub-clause (a) of clause (ii) of first proviso read with third proviso to section 194N (in case of co-operative societies)")
              LblAmtPaymentB.Text = "720E  Amount of cash withdrawal in excess of Rs. 20 lakhs"
            Case Else
              chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
              LblAmtPaymentA.Text = "720C  Amount of cash withdrawal in excess of Rs. 1 crore"
              ' For non-co-operative recipients under 194NF, 27Q uses a tooltip that cites
              ' sub-clause (b) of the first proviso, while 26Q reuses its general 1 crore text.
              If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore for cases covered by sub clause (b) of clause (ii) of first proviso to section 194N (except co-operative societies)")
              End If
              LblAmtPaymentB.Text = "720B  Amount of cash withdrawal in excess of Rs. 20 lakhs"
              lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
              tooltip419b.SetToolTip(LblAmtPaymentB, "Amount of cash withdrawal which is in excess of Rs. 20 lakh but does not exceed Rs. 1 crore for cases covered by sub- clause (a) of clause (ii) of first proviso to section 194N (except co-operative societies)")
          End Select

          LblAmtPaymentB.Top = 52
          LblAmtPaymentA.Top = 75
          TxtPaymentAmtA.Top = 75
          TxtPaymentAmtB.Top = 52
        End If
        ' The 27Q tax component captions are numbered 722 to 724, unlike the unnumbered 26Q ones.
        Lbl4.Text = "722  TDS"
        Lbl5.Text = "723  Surcharge"
        If gCurrentFinyear > 2017 Then
          Lbl6.Text = "724  Health and Education cess"
        Else
          Lbl6.Text = "724  Education cess"
          Lbl7.Text = "724  SHEC"
        End If
        LblTaxDeductedandPayable.Text = "725  Total tax deducted"
        LblTaxDeducted.Text = "726  Total tax deposited"
        Lbl24.Text = "727  Date of deduction"
        LblReason.Text = "729 Remarks for Reason (details in help file)"
        LblCertificateno.Text = "730  Certificate no. issued by the assessing officer u/s 197" & vbNewLine & Space(8) & "for non-deduction/lower deduction"
        LblTDSrateITACT.Text = "731  Whether TDS rate of TDS is IT act (a) and DTAA (b)"
        LblNatureRemittance.Text = "732  Nature of remittance"
        LblUniqueAck15CA.Text = "733  Unique acknowledgement of the" & vbNewLine & Space(8) & "corrosponding form no 15CA (if available)"
        LblCountryRemittance.Text = "734  Country of residence of deductee"

      Case "27EQ"

        ' 27EQ is a collection form, so its labels speak of collectees and TCS and use numbers
        ' 666A to 681C. It sets no cash-withdrawal captions or tooltips.
        Lbl13.Text = "666A  Collectee code :  " & RecipientTypeCode(GetRecipientCodeFromType(RecptType1)) & ""
        Lbl15.Text = "667A  PAN of the Collectee"
        Lbl14.Text = "668  Name of the Collectee"

        Lbl25.Text = "669  Total value of transactions"
        Lbl3.Text = "671  Date on which amount received/debited"
        Lbl1.Text = "672  Section of payment"
        LblAmtPayment.Text = "670  Amount received/debited"

        Lbl4.Text = "673  TCS"
        Lbl5.Text = "674  Surcharge"

        If gCurrentFinyear > 2017 Then
          Lbl6.Text = "675  Health and Education cess"
        Else
          Lbl6.Text = "675  Education cess"
          Lbl7.Text = "675  SHEC"
        End If

        LblTaxDeductedandPayable.Text = "676  Total tax collected"
        LblTaxDeducted.Text = "677  Total tax deposited"
        Lbl24.Text = "678  Date of collection"
        LblReason.Text = "680 Remarks for Reason (details in help file)"
        LblCertificateno.Text = "681  Certificate no. issued by the assessing officer u/s 206C" & vbNewLine & Space(8) & "for lower collection/non collection"
        ' The 681A to 681C captions for TCS applicability and challan details exist only in the
        ' 27EQ branch.
        lblChallanDeposited.Text = "681B Challan no for TDS deposited"
        lblDateOfChallan.Text = "681C Date of deposit of challan"
        lblWhetherLiableTDS.Text = "681A TCS Applicabilty"

    End Select

    ' Runs for every form code. Years from 2022 get the one-year non-filer text. Year 2021 (below
    ' 2022) gets the two-year text plus the two 206C captions. Earlier years leave all three
    ' captions unchanged. For example, 2023 takes the first branch and 2020 takes neither.
    If gCurrentFinyear >= 2022 Then
      NonFiler206AB_CCA.Text = "Non filers (Return not filed for 1 AY prior to current A.Y.)"
    ElseIf gCurrentFinyear >= 2021 Then
      NonFiler206AB_CCA.Text = "Non filers (Return not filed for 2 AY prior to current A.Y.)"
      TaxCollectible206C.Text = "Tax not collectible under any other provision of sec. 206C."
      TaxDeductible206C.Text = "Tax not deductible or deducted under any provision of the act."
    End If
    ' Hides the SHEC label and its three boxes from 2018 onward and shows them up to 2017,
    ' matching the cess captions chosen above.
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
    ' SelectOption is cleared at the end of every call, whichever branch ran.
    SelectOption = ""

  End Sub

  ''' <summary>
  ''' Maps a quarter number to a parenthesised list of its month numbers, so 2 gives (4,5,6) and 4
  ''' gives (10,11,12). Any value outside 1 to 4, such as 0 or 5, falls back to the first quarter's
  ''' (1,2,3) rather than failing.
  ''' </summary>
  Public Function GetChMonth(ByVal iQuarter As Integer) As String
    Dim sAlert As String
    sAlert = ""
    Select Case iQuarter
      Case 1
        sAlert = "(1,2,3)"
      Case 2
        sAlert = "(4,5,6)"
      Case 3
        sAlert = "(7,8,9)"
      Case 4
        sAlert = "(10,11,12)"
      Case Else
        sAlert = "(1,2,3)"
    End Select
    Return sAlert
  End Function

End Class

' Rewrites the captions, tooltips, positions and visibility of the transaction form's labels and
' inputs to fit the active return form code (24Q, 26Q, 27Q or 27EQ), the financial year, the
' recipient type, the picked date and the chosen section code. Also loads the deductee list into
' three linked combo boxes and fills the deductee contact fields. TextChangeFormWise relies on
' RecptType1, which FillDeductee sets, and it routes most captions through SetHtmlText so labels
' already holding HTML markup keep their text. Option Compare Text makes every string comparison
' here case-insensitive, including the Select Case matches on form code and recipient type.
Option Compare Text
Imports Com.Ced.Entity.Business
Imports Telerik.Data.Expressions
Imports System.IO
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Linq
Imports Telerik.WinControls.Data
Imports JalteTec.DigitalSign
Imports System.Data.OleDb
Imports System.Environment
Imports System.Net.Mail
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml.XPath
Imports System.Security.Cryptography.Xml
Imports System.Security.Cryptography
Imports System.Math
Imports clsdtaa
Imports QUAMEFEN.clsApiIntegrationRevised

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Holds the Top of chkIsGrossedUp from the first 27Q layout pass. Later passes offset from
    ''' this base instead of from the current Top, so the checkbox does not drift further down each
    ''' time. For example, an original Top of 200 always gives 210, not 210, then 220.
    ''' </summary>
    Private grossedUpBaseTop As Integer? = Nothing
#Region "Function"
    ''' <summary>
    ''' Picks caption text by gCurrentFormCode, then applies financial-year rules that hold for
    ''' every form code. It finishes by clearing SelectOption.
    ''' </summary>
    Public Sub TextChangeFormWise()
        ' Both tooltips are cleared first because tooltips below are only set when the year and
        ' date gates pass. Without this, a tooltip from an earlier call would stay on a label
        ' whose conditions no longer qualify.
        tooltip419a.RemoveAll()
        tooltip419b.RemoveAll()

        ' Any form code other than the four listed leaves the captions untouched, but the
        ' year-based steps after End Select still run.
        Select Case gCurrentFormCode
            Case "24Q"
                ' Through SetHtmlText, a label whose current text already contains "<html" keeps
                ' that text and ignores this caption.
                SetHtmlText(Lbl13, "E. Employee reference no provided by the employer") 'Deductee Code
                SetHtmlText(Lbl15, "C. Deductee's PAN") 'PAN
                SetHtmlText(Lbl14, "D. Name of the Employee") 'Deductee Name/ Collectee Name

                SetHtmlText(Lbl1, "F. Section Code") ' Section
                SetHtmlText(Lbl3, "G. Date of payment/Credited (dd/mm/yyyy)") ' Date of Payment
                SetHtmlText(Lbl24, "H. Date of deduction (dd/mm/yyyy)") ' Date of Deduction
                SetHtmlText(LblAmtPayment, "I. Amount Paid/ Credited") 'Amount Paid Credit
                ' Plain Text assignment skips the HTML guard, so these component captions are
                ' always overwritten.
                Lbl4.Text = "TDS"
                Lbl5.Text = "Surcharge"

                ' From FY 2018 a single combined cess label is used. Earlier years also caption
                ' Lbl7 as SHEC, and the visibility of Lbl7 is settled at the end of the method.
                If gCurrentFinyear > 2017 Then
                    Lbl6.Text = "Health and Education cess"
                Else
                    Lbl6.Text = "Education cess"
                    Lbl7.Text = "SHEC"
                End If

                SetHtmlText(LblTaxDeductedandPayable, "J. Total Tax Deducted")
                SetHtmlText(LblTaxDeducted, "L. Total Tax Deposited")

                SetHtmlText(LblReason, "N. Reason for non-deduction/lower deduction/higher deduction") 'Reason
                SetHtmlText(LblCertificateno, "O. Certificate number(s) of the certificate under section 395(1)") ' Certificate Number

            Case "26Q"

                ' The recipient type name in RecptType1 is mapped to a code and then to its
                ' display code. The result is assigned directly, bypassing the HTML guard.
                Lbl13.Text = "Deductee code :  " & General.RecipientTypeCode(General.GetRecipientCodeFromType(RecptType1)) & ""

                SetHtmlText(Lbl15, "C. PAN of deductee") 'PAN
                SetHtmlText(Lbl14, "D. Name of the deductee") 'Deductee Name/ Collectee Name

                SetHtmlText(Lbl1, "E. Section of payment") ' Section
                SetHtmlText(Lbl3, "F. Date of payment/credit (dd/mm/yyyy)") ' Date of Payment

                SetHtmlText(LblAmtPayment, "G. Amount paid/credited") 'Amount Paid Credit

                SetHtmlText(LblAmtPaymentA, "H. Amount of cash withdrawal in excess of Rs. 1 crore")
                ' Co-operative societies get the 3 crore wording and other recipient types get the
                ' 1 crore wording. The tooltip is added only when FY >= 2023 and the picked date
                ' is on or after 1 July 2023, with the string literal converted to a Date for the
                ' comparison.
                Select Case RecptType1
                    Case "Co-operative Society"
                        chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
                        SetHtmlText(LblAmtPaymentA, "I. Amount of cash withdrawal which is in excess of Rs. 3 crore")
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

                '****************************26Q*******************************
                If gCurrentFormCode = "26Q" And (gCurrentFinyear >= 2020 And DateTimePicker1.Value >= "01/07/2020") And cmbOtherSectionCode.Text = "393(3)-5.D(b)" Then
                    chkBox194N3Preceeding.Left = Lbl14.Left
                    chkBox194N3Preceeding.Visible = True
                    TxtPaymentAmtB.Visible = False : LblAmtPaymentB.Visible = False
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

                    ' Fixed positions place B above A (52 and 75) and line each text box up with
                    ' its label.
                    LblAmtPaymentB.Top = 52
                    LblAmtPaymentA.Top = 75
                    TxtPaymentAmtA.Top = 75
                    TxtPaymentAmtB.Top = 52
                End If

                Label34.Text = "Date of deposit (dd/mm/yyyy)" ''Date of Credit
                ' Space(7) indents the 26Q tax component captions; the other forms use no padding.
                Lbl4.Text = Space(7) & "TDS"
                Lbl5.Text = Space(7) & "Surcharge"

                If gCurrentFinyear > 2017 Then
                    Lbl6.Text = Space(7) & "Health and Education cess"
                Else
                    Lbl6.Text = Space(7) & "Education cess"
                    Lbl7.Text = Space(7) & "SHEC"
                End If

                SetHtmlText(LblTaxDeductedandPayable, "J. Total tax deducted")
                SetHtmlText(RadLabel2, "K. Total amount of tax deducted as mentioned in Column (J) has been deposited (Yes/No)")
                SetHtmlText(LblTaxDeducted, "L. Total tax deposited")
                SetHtmlText(Label9, "M. Rate at which tax deducted")
                SetHtmlText(Lbl24, "N. Date of deduction")
                ' The white span of underscores works as an invisible indent, so the wrapped
                ' second line sits past the letter prefix.
                SetHtmlText(LblReason, "O. Reason for non-deduction/Lower deduction/Higher" & vbCrLf & "<span style='color:#FFFFFF;'>___</span>deduction/Threshold/Transporter")
                SetHtmlText(LblCertificateno, "P. Certificate number of certificate issued under section 395" & vbCrLf & "<span style='color:#FFFFFF;'>___</span>for non-deduction/lower deduction")

                '*********
                If gCurrentFinyear >= 2025 Then
                    With threshLimit
                        .Left = Lbl3.Left
                        .Top = TxtPaymentAmt.Top
                        If .Checked Then
                            .Text = "Payment/Credit exceed threshold limit (Yes)"
                        Else
                            .Text = "Payment/Credit exceed threshold limit (No)"
                        End If
                        .Visible = True
                    End With
                End If

                ' For 26Q the Form 121 field is shown and enabled regardless of year. This method
                ' never hides it for the other form codes.
                lblUniqueIdForm121.Visible = True
                txtUniqueIdForm121.Visible = True : txtUniqueIdForm121.Enabled = True
                SetHtmlText(lblUniqueIdForm121, "Q. Mention value of Unique Identification Number of Form No. 121.")
                '*********

            Case "27Q"
                ' For 27Q the B amount starts hidden, before any section-specific handling.
                TxtPaymentAmtB.Visible = False : LblAmtPaymentB.Visible = False
                SetHtmlText(lblDedTIN, "E. Tax Identification/Unique Identification Number")
                ' SetHtmlText always lets Lbl13 through, so the deductee code is refreshed here
                ' even when the label holds HTML.
                SetHtmlText(Lbl13, "I. Deductee code :  " & General.RecipientTypeCode(General.GetRecipientCodeFromType(RecptType1)) & " (Status)")
                SetHtmlText(Lbl15, "C. PAN of deductee") 'PAN
                SetHtmlText(Lbl14, "D. Name of deductee") 'Deductee Name/ Collectee Name
                SetHtmlText(lblDedAddress, "F. Address of deductee in country of residence")
                SetHtmlText(lblDedEmailId, "G. Email ID of deductee")
                SetHtmlText(lblDedContactNo, "H. Contact number of deductee")

                SetHtmlText(Lbl1, "J. Section of payment") ' Section
                SetHtmlText(Lbl3, "N. Date of payment/credit (dd/mm/yyyy)") ' Date of Payment

                SetHtmlText(LblAmtPayment, "O. Amount paid/credited") 'Amount Paid Credit
                ' Two-line caption for the checkbox. It is moved 10 pixels below its base
                ' position, which is captured once on first use.
                SetHtmlText(chkIsGrossedUp, "P. Is Amount Grossed up" & vbCrLf & "as per Sec.393(10)")
                If Not grossedUpBaseTop.HasValue Then grossedUpBaseTop = chkIsGrossedUp.Top
                chkIsGrossedUp.Top = grossedUpBaseTop.Value + 10

                ' This default caption is overwritten by the recipient switch: co-operative
                ' societies get the R caption and others get the same Q caption again.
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

                SetHtmlText(RadLabel2, "T. Total amount of tax deducted as mentioned in Column (S) has been deposited (Yes/No)")

                '****************************27Q*******************************
                If gCurrentFormCode = "27Q" And (gCurrentFinyear >= 2020 And DateTimePicker1.Value >= "01/07/2020") And cmbOtherSectionCode.Text = "393(3)-5.D(b)" Then
                    chkBox194N3Preceeding.Left = Lbl14.Left
                    chkBox194N3Preceeding.Visible = True
                    TxtPaymentAmtB.Visible = False : LblAmtPaymentB.Visible = False
                    Select Case RecptType1
                        Case "Co-operative Society"
                            chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
                            SetHtmlText(LblAmtPaymentA, "R. Amount of cash withdrawal in excess of Rs. 3 crore")
                            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
                            End If
                            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
                            tooltip419b.SetToolTip(LblAmtPaymentB, "Amount of cash withdrawal which is in excess of Rs. 20 lakh but does not exceed Rs. 3 crore for cases covered by sub-clause (a) of clause (ii) of first proviso read with third proviso to section 194N (in case of co-operative societies)")
                        Case Else
                            chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
                            SetHtmlText(LblAmtPaymentA, "Q. Amount of cash withdrawal in excess of Rs. 1 crore")
                            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= "01/July/2023" Then
                                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore for cases covered by sub clause (b) of clause (ii) of first proviso to section 194N (except co-operative societies)")
                            End If
                    End Select

                    ' Same fixed positions as the 26Q layout: B above A, with each box aligned to
                    ' its label.
                    LblAmtPaymentB.Top = 52
                    LblAmtPaymentA.Top = 75
                    TxtPaymentAmtA.Top = 75
                    TxtPaymentAmtB.Top = 52
                End If

                '*******************************************
                Lbl4.Text = "TDS"
                Lbl5.Text = "Surcharge"

                If gCurrentFinyear > 2017 Then
                    Lbl6.Text = "Health and Education cess"
                Else
                    Lbl6.Text = "Education cess"
                    Lbl7.Text = "SHEC"
                End If

                SetHtmlText(Label9, "W. Rate at which tax deducted")
                SetHtmlText(LblTaxDeductedandPayable, "S. Total tax deducted")
                SetHtmlText(LblTaxDeducted, "U. Total tax deposited")
                SetHtmlText(Lbl24, "V. Date of deduction") ' Date of Deduction

                SetHtmlText(LblReason, "AB. Remarks for Reason (details in help file)") 'Reason

                ' vbNewLine plus spaces and &nbsp; entities indent the second line of the HTML
                ' caption.
                SetHtmlText(LblCertificateno, "AC. Certificate number(s) of the certificate" & vbNewLine & Space(8) & "&nbsp;&nbsp;&nbsp;&nbsp; under section 395(1)/395(2)") ' Certificate Number
                ' Captions the label for choosing between IT Act and DTAA rates; it is set only
                ' for 27Q.
                SetHtmlText(LblTDSrateITACT, "Z. Whether TDS rate of TDS is IT act (a) and DTAA (b)")

                SetHtmlText(LblNatureRemittance, "K. Nature of remittance")
                SetHtmlText(LblUniqueAck15CA, "AA. Unique acknowledgement number of " & vbNewLine & Space(8) & "&nbsp;&nbsp;&nbsp;&nbsp; Form No.15CA [FN 144], if applicable")

                SetHtmlText(LblCountryRemittance, "L. Country of residence of deductee")
                SetHtmlText(Label34, "Date of deposit (dd/mm/yyyy)")

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Case "27EQ"

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                SetHtmlText(Lbl13, "F. Collectee code :  " & General.RecipientTypeCode(General.GetRecipientCodeFromType(RecptType1)) & "") 'Deductee Code
                ' 27EQ uses collectee wording throughout, and the component label reads TCS
                ' instead of TDS.
                SetHtmlText(Lbl15, "C. PAN of the Collectee") 'PAN
                SetHtmlText(Lbl14, "D. Name of the Collectee") 'Deductee Name/ Collectee Name

                ' Direct assignments such as this one bypass the HTML guard.
                Lbl25.Text = "Total value of transactions"
                SetHtmlText(Lbl3, "J. Date on which amount received/debited (dd/mm/yyyy)") 'Date on which Amount Received/Debited
                SetHtmlText(Lbl1, "K. Collection Code") ' Section
                SetHtmlText(LblAmtPayment, "I. Amount received/debited") 'Amount Paid Credit

                Lbl4.Text = "TCS"
                Lbl5.Text = "Surcharge"

                If gCurrentFinyear > 2017 Then
                    Lbl6.Text = "Health and Education cess"
                Else
                    Lbl6.Text = "Education cess"
                    Lbl7.Text = "SHEC"
                End If

                SetHtmlText(LblTaxDeductedandPayable, "L. Total tax collected")
                SetHtmlText(LblTaxDeducted, "N. Total tax deposited") 'Total tax collected and deposited 

                SetHtmlText(Lbl24, "O. Date of collection (dd/mm/yyyy)") 'Date of Deduction/Collection

                SetHtmlText(LblReason, "Q. Reason for lower collection/collection at higher rate")
                SetHtmlText(LblCertificateno, "R. Certificate number under section 395 (3)")
                ' The challan captions are assigned directly and only in the 27EQ case.
                lblChallanDeposited.Text = "Challan no for TDS deposited"
                lblDateOfChallan.Text = "Date of deposit of challan"

                SetHtmlText(lblWhetherLiableTDS, "S. TCS Applicabilty u/s 394(5)")
                SetHtmlText(RadLabel2, "M. Total amount of tax deducted as mentioned in Column(J) has been deposited (Yes/No)")

                SetHtmlText(Label9, "P. Rate at which tax collected")

                Label34.Text = "Date of deposit (dd/mm/yyyy)"
        End Select


        ' From FY 2022 the non-filer caption reads one AY. FY 2021 reads two AY and also
        ' recaptions the two 206C checkboxes. Earlier years leave all three captions as they were.
        If gCurrentFinyear >= 2022 Then
            NonFiler206AB_CCA.Text = "Non filers (Return not filed for 1 AY prior to current A.Y.)"
        ElseIf gCurrentFinyear >= 2021 Then
            NonFiler206AB_CCA.Text = "Non filers (Return not filed for 2 AY prior to current A.Y.)"
            TaxCollectible206C.Text = "Tax not collectible under any other provision of sec. 206C."
            TaxDeductible206C.Text = "Tax not deductible or deducted under any provision of the act."
        End If

        ' The SHEC label and its three inputs are shown only for FY 2017 and earlier, matching the
        ' cess captions set in each case above.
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

        ' SelectOption is cleared after every layout pass, whatever the form code.
        SelectOption = ""
    End Sub

    ''' <summary>
    ''' Does nothing for a null control. Otherwise it writes only when the trimmed, lowercased
    ''' current text does not contain "&lt;html", so "&lt;HTML&gt;..." counts as markup and is kept.
    ''' Lbl13 is always written. Both sides of Or are evaluated.
    ''' </summary>
    Public Sub SetHtmlText(ctrl As Control, text As String)
        If ctrl Is Nothing Then Return
        If ctrl.Text.Trim().ToLower().Contains("<html") = False Or ctrl.Name = "Lbl13" Then
            ctrl.Text = text
        End If
    End Sub

    ''' <summary>
    ''' Returns a parenthesised, comma-separated list of calendar month numbers for the quarter,
    ''' shaped like a SQL IN list. For example, 3 gives "(7,8,9)". Any other value, including 0 or
    ''' 5, falls back to the quarter 1 list.
    ''' </summary>
    Public Function GetChMonth(iQuarter As Integer) As String
        Dim sAddQuery = ""
        Select Case iQuarter
            Case 1
                sAddQuery = "(1,2,3)"
            Case 2
                sAddQuery = "(4,5,6)"
            Case 3
                sAddQuery = "(7,8,9)"
            Case 4
                sAddQuery = "(10,11,12)"
            Case Else
                sAddQuery = "(1,2,3)"
        End Select
        Return sAddQuery
    End Function

    ''' <summary>
    ''' Loads deductees for the current organisation and revised quarter, sorts them by FirstName
    ''' and binds the code, name and PAN combo boxes to that same table. It then selects the saved
    ''' deductee, or the first row, and fills the contact fields. Errors are logged and reported by
    ''' the outer Catch.
    ''' </summary>
    Private Sub FillDeductee()
        Dim dtTemp As DataTable, strquery As String
        Try
            Clslogger.LogInfo("Entering fillDeductee Procedure")
            dtTemp = New DataTable
            strquery = String.Empty

            ' For 24Q three type values are excluded ("0,1,2"); for every other formcode two are
            ' excluded. The IIf result is converted to String.
            Dim sExcludeDeductee As String = IIf(formcode = "24Q", "0,1,2", "0,1")

            dtTemp = ClsDLDataManager.getTable(ClsDLDataManager.ReturnQueryStr("DeducteeType", sExcludeDeductee, My.Settings.gCurrentOrgID, "", "", "", True, GlobalRevisedFunction.RevisedQtr), True)
            ' Sorting the DefaultView and copying it with ToTable gives a new table in name order.
            ' Row 0 is therefore the alphabetically first deductee.
            dtTemp.DefaultView.Sort = "FirstName"
            dtTemp = dtTemp.DefaultView.ToTable()
            ' The query is rebuilt with the same arguments only so it can be logged.
            strquery = ClsDLDataManager.ReturnQueryStr("DeducteeType", sExcludeDeductee, My.Settings.gCurrentOrgID, "", "", "", True, GlobalRevisedFunction.RevisedQtr)
            ' Keeps the sorted table for the row lookup that fills the contact fields below.
            dttempDed = dtTemp
            Clslogger.LogInfo("Query is" & vbNewLine & strquery)

            If dtTemp.Rows.Count > 0 Then

                ' LoadType is True while the three combos are bound and is cleared before the
                ' selection assignments, so those selections run with the flag off.
                LoadType = True
                ' All three combos share one DataTable; the name combo's value is RecptType, not
                ' the ID.
                CboDeducteeCode.DataSource = dtTemp
                CboDeducteeCode.DisplayMember = "DeducteeCode"
                CboDeducteeCode.ValueMember = "Deducteeid"
                CboDeducteeCode.SelectedIndex = 0

                'Fill the deductee Name ComboBox 
                CboDeDeducteeName.DataSource = dtTemp
                CboDeDeducteeName.DisplayMember = "FirstName"
                CboDeDeducteeName.ValueMember = "RecptType"

                'Fill the deductee PAN ComboBox 
                CboDeducteePAN.DataSource = dtTemp
                CboDeducteePAN.DisplayMember = "PAN"
                CboDeducteePAN.ValueMember = "DeducteeID"

                LoadType = False
                ' First selects the first sorted row; the branch below may replace it with the
                ' saved deductee.
                CboDeducteeCode.SelectedValue = dtTemp.Rows(0)("DeducteeID")

                ' An empty saved ID means none is stored, so the first row's ID is used; otherwise
                ' the saved ID drives both the transaction object and the combo.
                If Len(My.Settings.G_DeducteeID.ToString) < 1 Then
                    ObjTransactionRevised.Deducteeid = dtTemp.Rows(0)("DeducteeID")
                    CboDeducteeCode.SelectedValue = dtTemp.Rows(0)("DeducteeID")
                Else
                    ObjTransactionRevised.Deducteeid = My.Settings.G_DeducteeID
                    CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
                End If

                ' IDs are compared as strings. A match sets the combo texts and derives RecptType1
                ' from the numeric RecptType via Val. With no match these stay as set above, and
                ' with several matches the last one wins.
                For Each row As DataRow In dtTemp.Rows
                    If row("Deducteeid").ToString = My.Settings.G_DeducteeID Then
                        CboDeducteeCode.Text = row("DeducteeCode").ToString
                        CboDeDeducteeName.Text = row("FirstName").ToString
                        RecptType1 = RepientType.GetRecptType(Val(row("RecptType").ToString))
                    End If
                Next
                ' Looks up the selected deductee with a quoted filter. Any failure, such as no
                ' matching row making dr(0) throw, is swallowed and the four text boxes keep their
                ' previous values.
                Try
                    Dim dr As DataRow()
                    dr = dttempDed.Select("[DeducteeID]='" & ObjTransactionRevised.Deducteeid & "'")
                    txtDedContactNo.Text = dr(0)("DedContact").ToString()
                    txtDedAddress.Text = dr(0)("DedAddress").ToString()
                    txtDedEmailId.Text = dr(0)("EmailId").ToString()
                    txtDedTIN.Text = dr(0)("DedTIN").ToString()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            ' Any other failure shows the error message and logs the exception. The controls
            ' already bound stay as they are.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        ' Logged after the Try block, so it runs whether or not an exception occurred.
        Clslogger.LogInfo("Leaving fillDeductee Procedure")
    End Sub
#End Region

End Class

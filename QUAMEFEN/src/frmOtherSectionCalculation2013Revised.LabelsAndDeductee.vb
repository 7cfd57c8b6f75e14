' Sets up the deductee part of a Telerik data-entry form for TDS/TCS statement rows, with a
' partial class that shares its fields with the rest of the form. TextChangeFormWise relabels and
' shows controls according to gCurrentFormCode, gCurrentFinyear, RecptType1, DateTimePicker1 and
' the chosen section code. GetChMonth turns a quarter number into a bracketed list of month
' numbers. FillDeductee loads the deductee table, binds the three deductee combo boxes to it,
' selects the saved or first deductee, and fills RecptType1, dttempDed and
' ObjTransactionRevised.Deducteeid. Because the label text depends on RecptType1, it only reflects
' the deductee chosen by FillDeductee if TextChangeFormWise runs after it.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports System.Windows.Forms
Imports DataAccessLayer
Imports System.IO
Imports Newtonsoft.Json
Imports QUAMEFEN.frmOtherSectionCalculation2013Revised
Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Sets captions, tooltips, positions and visibility for the current form code, then applies
    ''' two year-based blocks to every form code. It only ever sets the 194NF controls and
    ''' threshLimit to visible and never hides them, so once shown they stay shown on later calls.
    ''' </summary>
    Public Sub TextChangeFormWise()
        ' With Option Compare Text, every string test in this file ignores case, so "24q" matches
        ' "24Q" and "co-operative society" matches the co-operative branch.
        Select Case gCurrentFormCode
            Case "24Q"

                ' vbCrLf plus Space(7) puts the rest of the caption on a second line, indented to
                ' sit roughly under the text after the item number.
                Lbl13.Text = "315  Employee Reference No provided by" & vbCrLf _
                        & Space(7) & " the Employer"
                Lbl15.Text = "316  PAN of the Employee"
                Lbl14.Text = "317  Name of the Employee"
                Lbl1.Text = "318  Section of Payment"
                Lbl3.Text = "319  Date of Payment/Credit"
                Lbl24.Text = "320  Date of Deduction"
                LblAmtPayment.Text = "321  Amount paid/Credited"
                Lbl4.Text = "322  TDS"
                Lbl5.Text = "323  Surcharge"

                ' For years above 2017 only Lbl6 gets a combined cess caption and Lbl7 keeps its
                ' old text; the SHEC controls are hidden later in this method. For 2017 or earlier
                ' both cess labels are filled.
                If gCurrentFinyear > 2017 Then
                    Lbl6.Text = "324  Health and Education cess"
                Else
                    Lbl6.Text = "324  Education cess"
                    Lbl7.Text = "324  SHEC"
                End If
                LblTaxDeductedandPayable.Text = "325  Total Tax Deducted"
                LblTaxDeducted.Text = "326  Total Tax Deposited"
                LblReason.Text = "328  Reasons (A/B/C)" & vbCrLf _
                        & Space(8) & "Details in help file)"
                LblCertificateno.Text = "329  Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction"

            Case "26Q"

                Lbl13.Text = "414  Deductee Code"
                Lbl15.Text = "415  PAN of Deductee"
                Lbl14.Text = "416  Name of Deductee"
                Lbl1.Text = "417  Section of Payment"
                Lbl3.Text = "418  Date of Payment/Credit"
                LblAmtPayment.Text = "419  Amount paid/credited"
                ' This caption is overwritten at the next LblAmtPaymentA assignment and again
                ' inside the RecptType1 branch, so only the branch value is ever shown.
                LblAmtPaymentA.Text = "419A  Cash withdrawal in excess of Rs. 1 crore"
                LblAmtPaymentB.Text = "419B  Amount of cash withdrawal in excess of Rs. 20 lakhs"
                Lbl4.Text = Space(7) & "TDS"
                Lbl5.Text = Space(7) & "Surcharge"

                If gCurrentFinyear > 2017 Then
                    Lbl6.Text = Space(7) & "Health and Education cess"
                Else
                    Lbl6.Text = Space(7) & "Education cess"
                    Lbl7.Text = Space(7) & "SHEC"
                End If
                LblTaxDeductedandPayable.Text = "420  Total Tax Deducted"
                LblTaxDeducted.Text = "421  Total Tax Deposited"
                Lbl24.Text = "422  Date of Deduction"
                If gCurrentFinyear > 2017 Then
                    LblReason.Text = "424  Reasons (A/B/C/D/E/M/N/O/R/S/T/Y/Z)" & vbCrLf & Space(6) & "details in help file)"
                Else
                    LblReason.Text = "424  Reasons (A/B/C/S/T/Y/Z)" & vbCrLf _
                            & Space(8) & "details in help file)"
                End If
                LblCertificateno.Text = "425  Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction"
                LblAmtPaymentA.Text = "419A  Amount of cash withdrawal in excess of Rs. 1 crore"
                ' Picks the threshold wording from the deductee's recipient type. For example, a
                ' RecptType1 of "Co-operative Society" gives the 3 crore checkbox text and the
                ' 419D caption. Any other value, including an empty one, gives the 1 crore
                ' wording.
                Select Case RecptType1
                    Case "Co-operative Society"
                        chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
                        LblAmtPaymentA.Text = "419D  Amount of cash withdrawal in excess of Rs. 3 crore"

                        ' The tooltip is only set when both tests pass, and both are always
                        ' evaluated because VB And does not short-circuit. Nothing here clears an
                        ' earlier tooltip, so one set on a previous call stays when the test later
                        ' fails.
                        If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= CDate("01/July/2023") Then
                            tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
                        End If
                        lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"

                    Case Else
                        chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
                        LblAmtPaymentA.Text = "419A  Amount of cash withdrawal in excess of Rs. 1 crore"

                        If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= CDate("01/July/2023") Then
                            tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
                        End If
                        lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"

                        ' Only this branch resets LblAmtPaymentB. In the co-operative branch it
                        ' keeps the 419B caption set near the top of this case.
                        LblAmtPaymentB.Text = "419B  Amount of cash withdrawal in excess of Rs. 20 lakhs"
                End Select

                ' Applies only to section 194NF when the year is 2020 or later and the payment
                ' date is on or after the cut-off. It shows the second amount box and redoes the
                ' RecptType1 branch with different item letters (419F/419E for co-operatives,
                ' 419C/419B otherwise), replacing the captions set just above.
                If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2020 And DateTimePicker1.Value >= #7/1/2020# And cmbOtherSectionCode.Text = "194NF" Then
                    chkBox194N3Preceeding.Left = Lbl14.Left
                    chkBox194N3Preceeding.Visible = True
                    TxtPaymentAmtB.Visible = True
                    LblAmtPaymentB.Visible = True
                    Select Case RecptType1
                        Case "Co-operative Society"
                            chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
                            LblAmtPaymentA.Text = "419F  Amount of cash withdrawal in excess of Rs. 3 crore"
                            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= CDate("01/July/2023") Then
                                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
                            End If
                            lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
                            tooltip419b.SetToolTip(LblAmtPaymentB, "Amount of cash withdrawal which is in excess of Rs. 20 lakh but does not exceed Rs. 3 crore for cases covered by sub-clause (a) of clause (ii) of first proviso read with third proviso to section 194N (in case of co-operative societies)")
                            LblAmtPaymentB.Text = "419E  Amount of cash withdrawal in excess of Rs. 20 lakhs"
                        Case Else
                            chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
                            LblAmtPaymentA.Text = "419C  Amount of cash withdrawal in excess of Rs. 1 crore"
                            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= CDate("01/July/2023") Then
                                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
                            End If
                            lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                            tooltip419b.SetToolTip(LblAmtPaymentB, "Amount of cash withdrawal which is in excess of Rs. 20 lakh but does not exceed Rs. 1 crore for cases covered by sub- clause (a) of clause (ii) of first proviso to section 194N (except co-operative societies)")
                            LblAmtPaymentB.Text = "419B  Amount of cash withdrawal in excess of Rs. 20 lakhs"
                    End Select
                    ' Swaps the vertical order of the two cash-withdrawal rows. The B label and
                    ' box go to 52 and the A label and box to 75, so the 20-lakh row sits above
                    ' the crore row. Outside this block their designer positions are left
                    ' unchanged.
                    LblAmtPaymentB.Top = 52
                    LblAmtPaymentA.Top = 75
                    TxtPaymentAmtA.Top = 75
                    TxtPaymentAmtB.Top = 52
                End If

                ' From year 2025 the threshold checkbox is aligned with Lbl3 and placed 30 pixels
                ' above the main amount box. For example, if TxtPaymentAmt.Top is 100,
                ' threshLimit.Top becomes 70.
                If gCurrentFinyear >= 2025 Then
                    threshLimit.Left = Lbl3.Left
                    threshLimit.Top = TxtPaymentAmt.Top - 30
                    threshLimit.Text = "Payment/Credit exceed threshold limit (Yes)"
                    threshLimit.Visible = True
                End If

            Case "27Q"

                ' The deductee code shown inside the caption is worked out from RecptType1 through
                ' two General lookups. It is computed once, when this method runs, and does not
                ' follow later changes to the deductee.
                Lbl13.Text = "716  Deductee code :  " _
                             & General.RecipientTypeCode(General.GetRecipientCodeFromType(RecptType1)) & _
                             "                  Deductee Serial Number"
                Lbl15.Text = "717  PAN/Aadhaar Number of Deductee"
                Lbl14.Text = "718  Name of Deductee"
                Lbl1.Text = "719  Section of Payment"
                Lbl3.Text = "720  Date of Payment/Credit"
                LblAmtPayment.Text = "721  Amount paid/credited"
                LblAmtPaymentA.Text = "720A  Cash withdrawal in excess of Rs. 1 crore"
                LblAmtPaymentB.Text = "720B  Amount of cash withdrawal in excess of Rs. 20 lakhs"
                Lbl4.Text = "722  TDS"
                Lbl5.Text = "723  Surcharge"

                If gCurrentFinyear > 2017 Then
                    Lbl6.Text = "724  Health and Education cess"
                Else
                    Lbl6.Text = "724  Education cess"
                    Lbl7.Text = "724  SHEC"
                End If
                LblTaxDeductedandPayable.Text = "725  Total Tax Deducted"
                LblTaxDeducted.Text = "726  Total Tax Deposited"
                Lbl24.Text = "727  Date of Deduction"
                LblReason.Text = "729 Reasons (A/B/C/S/T/Y/Z/R)" & vbCrLf _
                        & Space(8) & "Details in help file)"
                LblCertificateno.Text = "730  Certificate no. issued by the assessing officer u/s 197 for non-deduction/lower deduction"
                LblTDSrateITACT.Text = "731  Whether TDS rate of TDS is IT act (a) and DTAA (b)"
                LblNatureRemittance.Text = "732  Nature of remittance"
                LblUniqueAck15CA.Text = "733  Unique acknowledgement of the" & vbCrLf _
                        & Space(8) & "corrosponding form no 15CA (if available)"
                LblCountryRemittance.Text = "734  Country of residence of deductee"
                ' As in 26Q, this value is replaced inside the RecptType1 branch that follows.
                LblAmtPaymentA.Text = "720A  Amount of cash withdrawal in excess of Rs. 1 crore"
                Select Case RecptType1
                    Case "Co-operative Society"
                        chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
                        LblAmtPaymentA.Text = "720D  Amount of cash withdrawal in excess of Rs. 3 crore"
                        If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= CDate("01/July/2023") Then
                            tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
                        End If
                        lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
                    Case Else
                        chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
                        LblAmtPaymentA.Text = "720A  Amount of cash withdrawal in excess of Rs. 1 crore"
                        If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= CDate("01/July/2023") Then
                            tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore as referred to in section 194N (in cases not covered by the first proviso or third proviso to section 194N)")
                        End If
                        lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                End Select

                ' Set after the branch, so in 27Q co-operative deductees also get the 720B
                ' caption, unlike the 26Q co-operative path. The 194NF block below can still
                ' change it to 720E.
                LblAmtPaymentB.Text = "720B  Amount of cash withdrawal in excess of Rs. 20 lakhs"
                If gCurrentFormCode = "27Q" And gCurrentFinyear >= 2020 And DateTimePicker1.Value >= #7/1/2020# And cmbOtherSectionCode.Text = "194NF" Then
                    chkBox194N3Preceeding.Left = Lbl14.Left
                    chkBox194N3Preceeding.Visible = True
                    TxtPaymentAmtB.Visible = True
                    LblAmtPaymentB.Visible = True
                    Select Case RecptType1
                        Case "Co-operative Society"
                            chkBox194N3Preceeding.Text = "194NF to payment exceed 3 crore"
                            LblAmtPaymentA.Text = "720F  Amount of cash withdrawal in excess of Rs. 3 crore"
                            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= CDate("01/July/2023") Then
                                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 3 crore in case of co-operative societies as covered by third proviso to section 194N (in cases not covered by the first proviso to section 194N)")
                            End If
                            lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
                            tooltip419b.SetToolTip(LblAmtPaymentB, "Amount of cash withdrawal which is in excess of Rs. 20 lakh but does not exceed Rs. 3 crore for cases covered by sub-clause (a) of clause (ii) of first proviso read with third proviso to section 194N (in case of co-operative societies)")
                            LblAmtPaymentB.Text = "720E  Amount of cash withdrawal in excess of Rs. 20 lakhs"
                        Case Else
                            chkBox194N3Preceeding.Text = "194NF to payment exceed 1 crore"
                            LblAmtPaymentA.Text = "720C  Amount of cash withdrawal in excess of Rs. 1 crore"
                            If gCurrentFinyear >= 2023 And DateTimePicker1.Value.Date >= CDate("01/July/2023") Then
                                ' In this 194NF path the non-co-operative tooltip uses the
                                ' sub-clause (b) wording, while the non-194NF path above uses the
                                ' general 194N wording for the same label.
                                tooltip419a.SetToolTip(LblAmtPaymentA, "Amount of cash withdrawal in excess of Rs. 1 crore for cases covered by sub clause (b) of clause (ii) of first proviso to section 194N (except co-operative societies)")
                            End If
                            LblAmtPaymentB.Text = "720B  Amount of cash withdrawal in excess of Rs. 20 lakhs"
                            lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                            tooltip419b.SetToolTip(LblAmtPaymentB, "Amount of cash withdrawal which is in excess of Rs. 20 lakh but does not exceed Rs. 1 crore for cases covered by sub- clause (a) of clause (ii) of first proviso to section 194N (except co-operative societies)")
                    End Select
                    LblAmtPaymentB.Top = 52
                    LblAmtPaymentA.Top = 75
                    TxtPaymentAmtA.Top = 75
                    TxtPaymentAmtB.Top = 52
                End If

            Case "27EQ"

                ' 27EQ uses collectee wording and the 206C certificate text, and fills Lbl25 and
                ' the challan labels. It has no 194NF or threshold handling.
                Lbl13.Text = "666A  Collectee code :  " _
                             & General.RecipientTypeCode(General.GetRecipientCodeFromType(RecptType1)) & _
                             "                 Collectee Serial Number"
                Lbl15.Text = "667A  PAN of the Collectee"
                Lbl14.Text = "668  Name of the Collectee"
                Lbl25.Text = "669  Total value of transactions"
                Lbl3.Text = "671  Date on which Amount Received/Debited"
                Lbl1.Text = "672  Section of Payment"
                LblAmtPayment.Text = "670  Amount received/debited"
                Lbl4.Text = "673  TCS"
                Lbl5.Text = "674  Surcharge"

                If gCurrentFinyear > 2017 Then
                    Lbl6.Text = "675  Health and Education cess"
                Else
                    Lbl6.Text = "675  Education cess"
                    Lbl7.Text = "675  SHEC"
                End If
                LblTaxDeductedandPayable.Text = "676  Total Tax Collected"
                LblTaxDeducted.Text = "677  Total Tax Deposited"
                Lbl24.Text = "678  Date of Collection"
                ' Unlike the other forms, the second line has no leading spaces.
                LblReason.Text = "680 Reasons (A/B/C/D/E/F/G/H)" & vbCrLf & "Details in help file"
                LblCertificateno.Text = "681  Certificate no. issued by the assessing officer u/s 206C" & vbCrLf _
                        & Space(8) & "for lower collection/non collection"
                lblChallanDeposited.Text = "681B Challan no for TDS deposited"
                lblDateOfChallan.Text = "681C Date of deposit of challan"
                lblWhetherLiableTDS.Text = "681A TCS Applicabilty"


            ' Any other form code leaves every caption unchanged, but the year-based blocks below
            ' still run.
            Case Else

        End Select


        ' The year checks go from highest to lowest, so only one branch applies. At 2022 or later
        ' only the non-filer text changes (1 AY); at 2021 it reads 2 AY and the two 206C captions
        ' are also set; below 2021 none of these three captions are touched.
        If gCurrentFinyear >= 2022 Then
            NonFiler206AB_CCA.Text = "Non filers (Return not filed for 1 AY prior to current A.Y.)"
        ElseIf gCurrentFinyear >= 2021 Then
            NonFiler206AB_CCA.Text = "Non filers (Return not filed for 2 AY prior to current A.Y.)"
            TaxCollectible206C.Text = "Tax not collectible under any other provision of sec. 206C."
            TaxDeductible206C.Text = "Tax not deductible or deducted under any provision of the act."
        End If

        ' Ties the visibility of the SHEC label and its three input boxes to the same year above
        ' 2017 test used for the cess captions, so the separate SHEC row only appears for older
        ' years.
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

    End Sub
    ''' <summary>
    ''' Maps a quarter to the month numbers it covers, in a form ready for an SQL IN list. For
    ''' example, 3 gives "(7,8,9)".
    ''' </summary>
    Function GetChMonth(ByVal iQuarter As Integer) As String
        Dim sChMonth As String = ""

        Select Case iQuarter
            Case 1
                sChMonth = "(1,2,3)"
            Case 2
                sChMonth = "(4,5,6)"
            Case 3
                sChMonth = "(7,8,9)"
            Case 4
                sChMonth = "(10,11,12)"
            ' Out-of-range quarters such as 0 or 5 fall back to the first quarter's months instead
            ' of returning an empty string.
            Case Else
                sChMonth = "(1,2,3)"
        End Select
        Return sChMonth
    End Function
    ''' <summary>
    ''' Loads deductees for the current organisation and revised quarter, binds them to the code,
    ''' name and PAN combo boxes, and selects the deductee saved in My.Settings.G_DeducteeID, or the
    ''' first row if none is saved. It also sets RecptType1 and the four contact boxes. Any failure
    ''' outside the contact lookup shows getErrorMsg and is logged, and the form is left partly
    ''' filled.
    ''' </summary>
    Private Sub FillDeductee()
        Try
            Clslogger.LogInfo("Entering fillDeductee Procedure")

            Dim dtReader As New DataTable
            Dim strQuery As String = String.Empty

            ' Chooses the deductee type filter from formcode (not gCurrentFormCode): "0,2" for 24Q
            ' and "0,1" for every other form.
            Dim filterType As String = IIf(formcode = "24Q", "0,2", "0,1")

            Dim query1 As String = ReturnQueryStr("DeducteeType", filterType, My.Settings.gCurrentOrgID, "", "", "", True, CStr(GlobalRevisedFunction.RevisedQtr))
            Dim cacheData As Boolean = True
            Dim script As Boolean = False
            ' cacheData is True and script is False here; the result is the table every later step
            ' in this method reads.
            dtReader = getTable(query1, cacheData, script)
            ' Sorting the DefaultView and then calling ToTable produces a new table with rows in
            ' FirstName order. This is why Rows(0) below is the alphabetically first deductee, not
            ' the first one returned by the query.
            dtReader.DefaultView.Sort = "FirstName"
            dtReader = dtReader.DefaultView.ToTable
            ' Builds the same query again with the same arguments, only so it can be written to
            ' the log.
            strQuery = ReturnQueryStr("DeducteeType", filterType, My.Settings.gCurrentOrgID, "", "", "", True, CStr(GlobalRevisedFunction.RevisedQtr))
            ' Keeps the sorted table in a form field so the contact lookup below, and any other
            ' code on the form that reads dttempDed, can filter it.
            dttempDed = dtReader
            Clslogger.LogInfo("Query is" & vbCrLf & strQuery)

            ' With no rows, nothing is rebound, so the combos keep their earlier data source and
            ' the contact boxes keep their earlier text.
            If dtReader.Rows.Count > 0 Then
                ' LoadType is True only while the three combo boxes are bound and the first row is
                ' selected. It is cleared before the selection by DeducteeID that follows.
                LoadType = True

                ' All three combo boxes share one DataTable. ValueMember "Deducteeid" and column
                ' "DeducteeID" resolve to the same column, because DataTable column lookup ignores
                ' case when the name is unique.
                CboDeducteeCode.DataSource = dtReader
                CboDeducteeCode.DisplayMember = "DeducteeCode"
                CboDeducteeCode.ValueMember = "Deducteeid"
                CboDeducteeCode.SelectedIndex = 0

                CboDeDeducteeName.DataSource = dtReader
                CboDeDeducteeName.DisplayMember = "FirstName"
                CboDeDeducteeName.ValueMember = "RecptType"

                CboDeducteePAN.DataSource = dtReader
                CboDeducteePAN.DisplayMember = "PAN"
                CboDeducteePAN.ValueMember = "DeducteeID"

                LoadType = False
                CboDeducteeCode.SelectedValue = dtReader.Rows(0)("DeducteeID")

                ' An empty saved ID makes the first sorted row the current deductee. Otherwise the
                ' saved ID is used for both the transaction object and the code combo, even if no
                ' row has that ID.
                If Len(My.Settings.G_DeducteeID.ToString()) < 1 Then
                    ObjTransactionRevised.Deducteeid = dtReader.Rows(0)("DeducteeID")
                    CboDeducteeCode.SelectedValue = dtReader.Rows(0)("DeducteeID")
                Else
                    ObjTransactionRevised.Deducteeid = My.Settings.G_DeducteeID
                    CboDeducteeCode.SelectedValue = My.Settings.G_DeducteeID
                End If

                ' Checks every row against the saved ID and compares the values as strings. When a
                ' row matches, it overwrites the combo text and derives RecptType1. Val turns a
                ' non-numeric RecptType into 0 before CInt. When no row matches, as when the saved
                ' ID is empty, RecptType1 keeps its earlier value.
                For Each dr As DataRow In dtReader.Rows
                    If dr("Deducteeid").ToString() = My.Settings.G_DeducteeID Then
                        CboDeducteeCode.Text = dr("DeducteeCode").ToString()
                        CboDeDeducteeName.Text = dr("FirstName").ToString()
                        RecptType1 = RepientType.GetRecptType(CInt(Val(dr("RecptType").ToString())))
                    End If

                Next

                Try
                    ' If no row has this ID, dr is empty and dr(0) throws. The Catch then logs it
                    ' and clears the four contact boxes.
                    Dim dr() As DataRow = dttempDed.Select("[DeducteeID]='" & ObjTransactionRevised.Deducteeid & "'")
                    txtDedContactNo.Text = dr(0)("DedContact").ToString()
                    txtDedAddress.Text = dr(0)("DedAddress").ToString()
                    txtDedEmailId.Text = dr(0)("EmailId").ToString()
                    txtDedTIN.Text = dr(0)("DedTIN").ToString()
                Catch ex As Exception
                    Clslogger.LogInfo(ex)
                    txtDedContactNo.Text = String.Empty
                    txtDedAddress.Text = String.Empty
                    txtDedEmailId.Text = String.Empty
                    txtDedTIN.Text = String.Empty
                End Try

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
        ' Placed after the Try, so it is logged on both success and failure.
        Clslogger.LogInfo("Leaving fillDeductee Procedure")

    End Sub

End Class

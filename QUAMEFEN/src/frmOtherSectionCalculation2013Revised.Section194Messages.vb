' Shows section-specific threshold notes on the TDS/TCS transaction form, pre-fills a certificate
' number from earlier transactions, and loads withholding rates for sections 194M and
' 194N/NC/NF/NFT. GetCertificateNumber reads the most recent matching row from
' DeducteeTransactionsRevised. ShowHide26Q27QSectionMsg194I194A194NRevised chooses the note text,
' visibility and control positions from the current form code, financial year and section.
' CalSection194M194N reads a MasterOtherTaxRate row, stores its rates in shared variables and in
' the rate text boxes, and then calls CalcSurECSHEC to derive the surcharge and cess values.
' Option Compare Text makes every string comparison below case-insensitive, so "194a" matches the
' case "194A".
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Imports QUAMEFEN.GlobalDeclaration
Imports QUAMEFEN.modCommon
Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub GetCertificateNumber()
        ' Runs only while entering a new transaction and not during a load, so the certificate box
        ' is not overwritten when an existing record is shown.
        If NewtransationRevised = False Then Exit Sub
        If LoadType1 = True Then Exit Sub

        Try
            If Me.cmbOtherSectionCode.Text.Trim.Length = 0 Then Exit Sub
            ' Before the combo's data binding completes, SelectedValue can hold the bound
            ' DataRowView itself, whose string form is its type name, so no real deductee id is
            ' available yet. The Try block treats any failure while reading these controls as a
            ' reason to skip the lookup.
            If Convert.ToString(CboDeducteeCode.SelectedValue) = "System.Data.DataRowView" Then
                Exit Sub
            End If
            If Convert.ToString(CboDeducteeCode.SelectedValue) = "" Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try
        Dim sSection As String
        sSection = cmbOtherSectionCode.Text.Trim.ToUpper
        Select Case sSection
            ' The Select Case matches on the section combo's text, but the query below filters on
            ' its SelectedValue.
            Case "192", "193", "194", "194A", "194C", "194D", "194G", "194H", "194I", "194J", _
            "194LA", "195", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "192A"
                Dim qrystr As String = ""
                ' Builds a query for the latest certificate number with the same organisation,
                ' year, deductee and section, up to the current quarter and up to the payment
                ' date. Sorting by DateAmountPaid descending with TOP 1 returns the most recent
                ' one. Single quotes in the values are doubled before they are embedded in the SQL
                ' string.
                qrystr = "Select TOP 1 CertificateNo From DeducteeTransactionsRevised " & _
                        "Where Orgid = '" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "' " & _
                         "AND Finyear = " & gCurrentFinyear & " " & _
                         "AND DeducteeId = '" & Convert.ToString(CboDeducteeCode.SelectedValue).Replace("'", "''") & "' " & _
                         "AND SectionCode = '" & Convert.ToString(cmbOtherSectionCode.SelectedValue).Replace("'", "''") & "' " & _
                         "AND DDqtr <= " & gCurrentQuarter & " " & _
                         "AND DateAmountPaid <= CONVERT(datetime, '" & Format(DateValue(CStr(DateTimePicker1.Value)), "dd/MMM/yyyy") & "', 120) " & _
                         "Order By DateAmountPaid DESC"
                ' The scalar result reuses qrystr and then becomes the certificate text.
                qrystr = DataAccessLayer.ClsDLDataManager.GetScalarValue(qrystr)
                txtCertificateno197.Text = qrystr 'using for section 197 in Advance tax computation.
        End Select

    End Sub

    ''' <summary>
    ''' Show/Hide Msg for section 194I,194A in Form 26Q (Effective from 01st Jan 2019)
    ''' </summary>
    ''' <param name="sSection"></param>
    ''' <remarks></remarks>
    Private Sub ShowHide26Q27QSectionMsg194I194A194NRevised(ByVal sSection As String)
        'Form 26Q: Note: Monetary limit for non-deduction of tax under section 194I/194A is increased from Rs. 180000/10000 to Rs. 240000/Rs. 40000.		
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2019 Then
            ' For Form 26Q from financial year 2019, each listed section sets its own note.
            ' Sections outside the list reset the payment box position and hide the note.
            Select Case sSection
                Case "194I", "194A"
                    lblMsg26Q194I194ARevised.Visible = True
                    ' IIf picks the pair of limits by section, so 194I shows 180000 to 240000 and
                    ' 194A shows 10000 to 40000.
                    lblMsg26Q194I194ARevised.Text = "Note: Monetary limit for non-deduction of tax under section " & sSection & " is increased from Rs. " & IIf(sSection = "194I", "180000 to Rs. 240000", "10000 to  Rs. 40000.")
                Case "194NF"
                    lblMsg26Q194I194ARevised.Visible = True
                    lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                Case "194N", "194NC", "194NFT"
                    lblMsg26Q194I194ARevised.Visible = True
                    ' The 194N group shows a 3 crore note only when RecptType1 is exactly
                    ' "Co-operative Society" (compared without regard to case). Every other
                    ' recipient type gets the 1 crore note.
                    Select Case RecptType1
                        Case "Co-operative Society"
                            lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
                        Case Else
                            lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                    End Select
                Case "194O"
                    lblMsg26Q194I194ARevised.Visible = True
                    lblMsg26Q194I194ARevised.Text = "Note: Amount of payment in excess of Rs. 5 lakh"
                Case "194Q"
                    lblMsg26Q194I194ARevised.Visible = True
                    lblMsg26Q194I194ARevised.Text = "Note: Amount of payment in excess of Rs. 50 lakh"
                Case "194IA"
                    ' For 194IA, this branch only moves the payment box, by year. The note label's
                    ' visibility and text are not changed here.
                    If gCurrentFinyear >= 2022 Then
                        Me.TxtPaymentAmt.Location = New Point(370, 11)
                    Else
                        Me.TxtPaymentAmt.Location = New Point(318, 11)
                    End If
                Case Else
                    Me.TxtPaymentAmt.Location = New Point(318, 31)
                    lblMsg26Q194I194ARevised.Visible = False
                    lblMsg26Q194I194ARevised.Text = ""
            End Select
        ElseIf gCurrentFormCode = "27Q" And gCurrentFinyear >= 2019 Then 'Form 27Q
            ' Form 27Q uses the same 194N-group notes as 26Q but moves no controls.
            Select Case sSection
                Case "194NF"
                    lblMsg26Q194I194ARevised.Visible = True
                    lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                Case "194N", "194NC", "194NFT"
                    lblMsg26Q194I194ARevised.Visible = True
                    Select Case RecptType1
                        Case "Co-operative Society"
                            lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
                        Case Else
                            lblMsg26Q194I194ARevised.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                    End Select
                Case Else
                    lblMsg26Q194I194ARevised.Visible = False
                    lblMsg26Q194I194ARevised.Text = ""
            End Select
        ElseIf gCurrentFormCode = "27EQ" And gCurrentFinyear >= 2020 Then
            Select Case sSection
                ' For Form 27EQ from 2020, sections O, P and Q share one path. The "in excess of 7
                ' lakh" note and the LRS checkbox appear only for section O in year 2023 or later
                ' with a payment date on or after 01-Oct-2023. In every other case the "less than
                ' or equal to" note shows and the checkbox is hidden.
                Case "O", "P", "Q"
                    If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= CDate("01-Oct-2023") And sSection = "O" Then
                        lblMsg26Q194I194ARevised.Text = "Note: Remittance under LRS is in excess of Rs. 7 lakh"
                        lblMsg26Q194I194ARevised.Location = New Point(50, 76)
                        chkLRSRemittance.Location = New Point(11, 76)
                        ' The checkbox state comes from the transaction object currently loaded,
                        ' so the saved LRS flag is shown again.
                        chkLRSRemittance.Checked = ObjTransactionRevised.LRSRemittance
                        chkLRSRemittance.Visible = True
                        lblMsg26Q194I194ARevised.Visible = True
                        chkLRSRemittance.BringToFront()
                    Else
                        lblMsg26Q194I194ARevised.Text = "Note: Remittance under LRS is less than or equal to Rs. 7 lakh"
                        lblMsg26Q194I194ARevised.Location = New Point(11, 76)
                        chkLRSRemittance.Visible = False
                        lblMsg26Q194I194ARevised.Visible = True
                    End If
                    ' This runs after the branch above and replaces its text for O and Q from
                    ' 2025. For example, Q in 2025 first gets the "less than or equal to 7 lakh"
                    ' note, which is then replaced by the 10 lakh note, and the checkbox stays
                    ' hidden. P keeps the 7 lakh wording.
                    If gCurrentFinyear >= 2025 And (sSection = "O" Or sSection = "Q") Then
                        lblMsg26Q194I194ARevised.Text = "Note: Remittance under LRS is in excess of Rs. 10 lakh"
                    End If
                    ' Processes pending window messages before the purchase-value and payment
                    ' controls are moved down to make room for the note row.
                    System.Windows.Forms.Application.DoEvents()
                    Me.TxtTotalValueofPurchase.Location = New Point(218, 27)
                    Me.TxtPaymentAmt.Location = New Point(218, 54)
                    Me.Lbl25.Location = New Point(11, 29)
                    Me.LblAmtPayment.Location = New Point(11, 56)
                Case "R"
                    lblMsg26Q194I194ARevised.Visible = True
                    lblMsg26Q194I194ARevised.Text = "Note: Amount of payment in excess of Rs. 50 lakh"
                    Me.TxtTotalValueofPurchase.Location = New Point(218, 27)
                    Me.TxtPaymentAmt.Location = New Point(218, 54)
                    Me.Lbl25.Location = New Point(11, 29)
                    Me.LblAmtPayment.Location = New Point(11, 56)
                ' Other 27EQ sections hide the note and use the tighter layout with no note row.
                Case Else
                    Me.TxtTotalValueofPurchase.Location = New Point(218, 4)
                    Me.TxtPaymentAmt.Location = New Point(218, 27)
                    Me.Lbl25.Location = New Point(11, 6)
                    Me.LblAmtPayment.Location = New Point(11, 29)
                    lblMsg26Q194I194ARevised.Visible = False
                    lblMsg26Q194I194ARevised.Text = ""
            End Select
        Else
            ' Any other form code, or a year before the thresholds above, hides the note.
            lblMsg26Q194I194ARevised.Visible = False
            lblMsg26Q194I194ARevised.Text = ""
        End If
    End Sub

    'This routine will set tax rate to 0 for applicable section code in 206AA
    Private Sub SetZeroTaxRateControl()
        ' Resets the shared surcharge, education cess and SHEC values to zero and copies them into
        ' both the "Oth" and "Act" rate boxes. The TDS rate boxes themselves are left unchanged.
        OtherSC = CDbl("0")
        OtherEC = CDbl("0")
        OtherSHEC = CDbl("0")
        txtOtherRateSurchargeOth.Text = CStr(OtherSC)
        txtOtherRateECOth.Text = CStr(OtherEC)
        txtOtherRateSHECOth.Text = CStr(OtherSHEC)
        txtOtherRateSurchargeAct.Text = CStr(OtherSC)
        txtOtherRateECAct.Text = CStr(OtherEC)
        txtOtherRateSHECAct.Text = CStr(OtherSHEC)
    End Sub

    Private Sub CalSection194M194N()
        If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" Then
            ' While followed by an unconditional Exit While works as a single-pass If: the block
            ' runs at most once, and only when the section text is 194M.
            While cmbOtherSectionCode.Text = "194M"
                '194M Withholding tax rate when payment in excess of 50 lakh.
                If Val(TxtPaymentAmt.Text) <= 5000000 Then
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0

                    ' The zero rates are copied into the "Oth" boxes as well, so both rate sets
                    ' agree.
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    txtOtherRateSurchargeOth.Text = txtOtherRateSurchargeAct.Text
                    txtOtherRateECOth.Text = txtOtherRateECAct.Text
                    txtOtherRateSHECOth.Text = txtOtherRateSHECAct.Text
                Else
                    If Val(TxtPaymentAmt.Text) > 5000000 Then
                        SelectOption2 = 2
                    Else
                        SelectOption2 = 1
                    End If

                    ' The rate row is chosen by section, option number and financial year through
                    ' ReturnQueryStr. Read is called before HasRows is checked, and the reader is
                    ' closed after either outcome.
                    Dim dtMasterOtherTaxRate As OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, gCurrentFinyear))
                    dtMasterOtherTaxRate.Read()
                    If dtMasterOtherTaxRate.HasRows = True Then
                        ' The row's rates are stored in shared variables used elsewhere in the
                        ' form. The TDS rate is shown in both the "Act" and "Oth" boxes.
                        dTxRate = dtMasterOtherTaxRate.Item("TaxRate")
                        dSurRate = dtMasterOtherTaxRate.Item("Surcharge")
                        dECessRate = dtMasterOtherTaxRate.Item("EducationCess")
                        dShecRate = dtMasterOtherTaxRate.Item("Shec")
                        dTaxRateCheck = dtMasterOtherTaxRate.Item("TaxRate")
                        txtOtherRateTDSAct.Text = dtMasterOtherTaxRate.Item("TaxRate")
                        txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                        ' CalcSurECSHEC derives OtherSC, OtherEC and OtherSHEC from the TDS rate,
                        ' so those variables must be read only after this call.
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                        txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                        txtOtherRateECAct.Text = CStr(OtherEC)
                        txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                    Else
                        ' When no row exists, only the "Act" boxes are zeroed. The "Oth" boxes
                        ' keep their earlier values.
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    dtMasterOtherTaxRate.Close()
                End If
                Exit While
            End While
        End If

        If gCurrentFinyear >= 2019 And gCurrentFormCode = "26Q" Then
            ' Handles the 194N group for Form 26Q from 2019, again as a single pass.
            While cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT"
                ' SelectOption1 is compared with a string here but assigned numbers below. An
                ' empty value defaults to option 1.
                If SelectOption1 = "" Then
                    SelectOption1 = 1
                End If
                ' From 2020, the option follows the 194N checkbox: checked gives 2 and unchecked
                ' gives 1. In 2019, the option keeps whatever value was already set, unless it was
                ' empty.
                If gCurrentFinyear >= 2020 Then
                    If chkBox194N3Preceeding.Checked = True Then
                        SelectOption1 = 2
                    ElseIf chkBox194N3Preceeding.Checked = False Then
                        SelectOption1 = 1
                    Else
                        SelectOption1 = 1
                    End If
                End If
                ' Same rate lookup and field updates as the 194M branch, but keyed by
                ' SelectOption1.
                Dim dtMasterOtherTaxRate As OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption1, gCurrentFinyear))
                dtMasterOtherTaxRate.Read()
                If dtMasterOtherTaxRate.HasRows = True Then
                    dTxRate = dtMasterOtherTaxRate.Item("TaxRate")
                    dSurRate = dtMasterOtherTaxRate.Item("Surcharge")
                    dECessRate = dtMasterOtherTaxRate.Item("EducationCess")
                    dShecRate = dtMasterOtherTaxRate.Item("Shec")
                    dTaxRateCheck = dtMasterOtherTaxRate.Item("TaxRate")
                    txtOtherRateTDSAct.Text = dtMasterOtherTaxRate.Item("TaxRate")
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dtMasterOtherTaxRate.Close()
                Exit While
            End While

        End If
        'Added for 2019-20 as per IT rule 31ADB [194]
        If gCurrentFinyear >= 2019 And gCurrentFormCode = "27Q" Then
            ' Repeats the 26Q 194N-group rate loading unchanged for Form 27Q. The option rule, the
            ' table lookup and the zero fallback are all the same.
            While cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT"
                If SelectOption1 = "" Then
                    SelectOption1 = 1
                End If
                If gCurrentFinyear >= 2020 Then
                    If chkBox194N3Preceeding.Checked = True Then
                        SelectOption1 = 2
                    ElseIf chkBox194N3Preceeding.Checked = False Then
                        SelectOption1 = 1
                    Else
                        SelectOption1 = 1
                    End If
                End If
                ' Reads the rate row for the chosen option. When it exists, it fills the shared
                ' rates and derives surcharge and cess through CalcSurECSHEC. When it is absent,
                ' only the "Act" boxes are zeroed.
                Dim dtMasterOtherTaxRate As OleDbDataReader = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption1, gCurrentFinyear))
                dtMasterOtherTaxRate.Read()
                If dtMasterOtherTaxRate.HasRows = True Then
                    dTxRate = dtMasterOtherTaxRate.Item("TaxRate")
                    dSurRate = dtMasterOtherTaxRate.Item("Surcharge")
                    dECessRate = dtMasterOtherTaxRate.Item("EducationCess")
                    dShecRate = dtMasterOtherTaxRate.Item("Shec")
                    dTaxRateCheck = dtMasterOtherTaxRate.Item("TaxRate")
                    txtOtherRateTDSAct.Text = dtMasterOtherTaxRate.Item("TaxRate")
                    txtOtherRateTDSOth.Text = txtOtherRateTDSAct.Text
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text))
                    txtOtherRateSurchargeAct.Text = CStr(OtherSC)
                    txtOtherRateECAct.Text = CStr(OtherEC)
                    txtOtherRateSHECAct.Text = CStr(OtherSHEC)
                Else
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                dtMasterOtherTaxRate.Close()
                Exit While
            End While
        End If
    End Sub
End Class

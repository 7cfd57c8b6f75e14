' Fills the rate, surcharge, education cess and SHEC boxes for the chosen section in three passes.
' The first pass branches on the return form code and section. It sets the option keys
' SelectOption, SelectOption1 and SelectOption2, and decides which option buttons and surcharge
' tier boxes show and are ticked. The second pass branches on the section alone and loads rates
' from the MasterOtherTaxRate row keyed by SelectOption2 and FinY, from fixed values or from
' helper routines, so it must follow the first. The third pass zeroes figures for a few codes and
' places the new-regime box. Option Compare Text makes every string test here ignore case.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DataAccessLayer.ClsDLDataManager

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' sendername names the control that raised the call, and only the value "TxtPaymentAmtA"
    ''' changes anything, in the 194N-family surcharge tier below. The 194I and 194J branches have
    ''' Exit Sub paths that leave after zeroing the actual rate boxes. In that case the rate lookup,
    ''' the 26Q surcharge reset, the code-specific zeroing and the new-regime placement are all
    ''' skipped for that call.
    ''' </summary>
    Private Sub SetHideBtnOtherSelectOption(Optional sendername As String = "")
        ' CheckBox4 and CheckBox5, labelled below as the two highest surcharge tiers, start hidden
        ' on every call. Only the individual-type branch of the 27Q/27EQ surcharge logic sets them
        ' visible again, so every other path leaves them hidden.
        CheckBox4.Visible = False
        CheckBox5.Visible = False
        Dim dr As OleDb.OleDbDataReader
        dr = getDataReader(ReturnQueryStr("MasterOtherSectionHead", cmbOtherSectionCode.Text, "", "", "", "", False, ""))
        dr.Read()
        dr.Close()
        ' Both extra buttons start hidden. Only the branches below that need them turn them back
        ' on, so a button shown for the previous section does not stay on screen after a section
        ' change.
        btnOtherSelOption.Visible = False
        btn194NApplicability.Visible = False
        ' Each form code has its own rules. 26Q sets option keys per section and then clears every
        ' surcharge control. 27Q and 27EQ set keys and then drive the surcharge tier boxes from
        ' recipient type and amount. 24Q only locks and unlocks rate boxes, and any other code
        ' drops the surcharge.
        Select Case gCurrentFormCode
            Case "26Q"
                Select Case cmbOtherSectionCode.Text
                    Case "194I"
                        ' 194I always shows the option button. Its lookup key depends on which of
                        ' the two radio buttons is ticked.
                        btnOtherSelOption.Visible = True
                        '--Added On 25 Sep 2018
                        If cmbOtherSectionCode.Text = "194I" Then
                            ' SelectOption takes the key tied to whichever radio button is ticked.
                            ' With neither ticked, the four actual rate boxes are set to 0 and the
                            ' routine returns at once, so no table lookup happens on this call.
                            If RadioButton1.Checked = True Then
                                SelectOption = 6
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 7
                            Else
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                Exit Sub
                            End If


                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If SectionFromEdit = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            Else
                                ' Reached only when a radio button is ticked. boolradiocheck
                                ' records that a choice exists, and SelectOption2, the key the
                                ' second pass hands to the rate query, is built from SelectOption
                                ' and SelectOption1.
                                boolradiocheck = True
                                SelectOption2 = SelectOption + SelectOption1
                            End If
                        End If
                    Case "194J"
                        ' 194J gets the option button and the radio-driven keys only for payment
                        ' dates on or after the cutoff in this condition. Earlier dates take the
                        ' Else branch at the end of this block.
                        If cmbOtherSectionCode.Text = "194J" And DateTimePicker1.Value.Date >= CDate("01-Jun-2017") Then
                            btnOtherSelOption.Visible = True
                            '--Added On 25 Sep 2018
                            If RadioButton1.Checked = True Then
                                ' The radio buttons map to different keys here than for 194I, so
                                ' the same radio choice selects a different MasterOtherTaxRate row
                                ' for each section.
                                SelectOption = 3
                            ElseIf RadioButton2.Checked = True Then
                                SelectOption = 4
                            Else
                                ' With no radio choice the actual boxes are zeroed and the routine
                                ' leaves early, as for 194I. The other-TDS box is zeroed only once
                                ' IsFormShown is True; while it is False that box keeps its value.
                                txtOtherRateTDSAct.Text = 0
                                If IsFormShown = True Then
                                    txtOtherRateTDSOth.Text = 0
                                End If

                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                                Exit Sub
                            End If


                            If RadioButton1.Checked = False And RadioButton2.Checked = False Then
                                If SectionFromEdit = False Then
                                    ShowMessage("Please Select one option", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    boolradiocheck = False
                                    Exit Sub
                                End If
                            Else
                                ' As for 194I, a ticked radio button sets boolradiocheck and
                                ' combines SelectOption with SelectOption1 into the lookup key
                                ' SelectOption2.
                                boolradiocheck = True
                                SelectOption2 = SelectOption + SelectOption1
                            End If
                        Else
                            ' Before the cutoff, 194J needs no radio choice. The key is fixed at
                            ' 1, boolradiocheck is cleared and the option button stays hidden.
                            SelectOption2 = 1
                            boolradiocheck = False
                            btnOtherSelOption.Visible = False
                        End If
                    ' These sections hand their rate work to Budget201926Q194M194NChange. The
                    ' applicability button is moved onto the option button's spot so both share
                    ' one place on screen, and 194M alone does not show it.
                    Case "194M", "194N", "194NC", "194NF", "194NFT"
                        btnOtherSelOption.Visible = False
                        If cmbOtherSectionCode.Text <> "194M" Then
                            btn194NApplicability.Location = btnOtherSelOption.Location
                            btn194NApplicability.Visible = True
                        End If
                        Budget201926Q194M194NChange()

                    ' 194K, 194O, 194Q, 194R/194RP and 194S/194SP each delegate to their own rate
                    ' routine. On 26Q the second pass calls the same routine again for the same
                    ' code.
                    Case "194K"
                        Section194KRates()
                    Case "194O"
                        Section194ORates()
                    Case "194Q"
                        Section194QRates()
                    Case "194R", "194RP"
                        Section194RRates()
                    Case "194S", "194SP"
                        Section194SRates()
                    Case Else
                        btnOtherSelOption.Visible = False
                        ' Every other 26Q section starts with key "A" when the surcharge box is
                        ' ticked and "1" otherwise. The box is read here, before the reset that
                        ' follows this Select Case unticks it.
                        If chkSurchargeCheck.Checked = True Then
                            SelectOption1 = "A"
                        Else
                            SelectOption1 = "1"
                        End If
                        SelectOption2 = SelectOption1


                        ' 194LBC replaces that key with one taken from the recipient type alone:
                        ' "A" for Individual and HUF, "1" for any other type, whatever the
                        ' surcharge box said.
                        If cmbOtherSectionCode.Text = "194LBC" Then

                            Select Case RecptType1
                                Case "Individual", "HUF"
                                    SelectOption = "A"
                                Case Else
                                    SelectOption = "1"
                            End Select

                            SelectOption2 = SelectOption
                        End If
                        If cmbOtherSectionCode.Text = "194C" Then
                            Dim i As Integer
                            i = 1
                            If Len(SelectOption) > 0 AndAlso IsNumeric(SelectOption) Then

                                If CInt(SelectOption) > 3 Then
                                    SelectOption = ""
                                End If
                            End If
                            ' For 194C the lookup key comes purely from the recipient type, 4 for
                            ' Individual and HUF and 5 for every other type, and is copied to
                            ' SelectOption2 for the second pass.
                            Select Case RecptType1
                                Case "Individual", "HUF"
                                    SelectOption = 4
                                Case Else
                                    SelectOption = 5
                            End Select
                            SelectOption2 = SelectOption
                        End If

                        ' 194IA keys on the payment amount. With TxtPaymentAmt at 5000000 or more
                        ' the key is 2, below that it is 1: 4999999 gives 1 and 5000000 gives 2.
                        ' Val turns blank or non-numeric text into 0, so an empty box gives key 1.
                        If cmbOtherSectionCode.Text = "194IA" Then ''04/08/2016
                            If Val(TxtPaymentAmt.Text) >= 5000000 Then ''04/08/2016
                                SelectOption2 = 2
                            Else
                                SelectOption2 = 1
                            End If
                        End If

                End Select

                ' 26Q does not use the surcharge tier controls. After the keys are set, OtherSC is
                ' zeroed, the master box is unticked and hidden, the tier panel is hidden and both
                ' tier boxes are unticked.
                OtherSC = 0
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
                PnlSurch201327Q.Visible = False
                CheckBox2.Checked = False
                CheckBox3.Checked = False
            Case "27Q", "27EQ"
                Select Case cmbOtherSectionCode.Text
                    ' Code K only gets the option button. Neither this pass nor the second one
                    ' sets its keys or rates.
                    Case "K"
                        btnOtherSelOption.Visible = True
                    ' 194LC and 195 show the option button. For 195 the other-surcharge box and
                    ' TxtSurPres are also enabled and made writable, so a surcharge can be typed
                    ' in by hand.
                    Case "194LC", "195"
                        btnOtherSelOption.Visible = True
                        If cmbOtherSectionCode.Text = "195" Then
                            txtOtherRateSurchargeOth.Enabled = True
                            txtOtherRateSurchargeOth.ReadOnly = False
                            TxtSurPres.Enabled = True
                            TxtSurPres.ReadOnly = False
                        End If
                    ' Same hand-off as on 26Q. 194M is not in this list, so on 27Q/27EQ it falls
                    ' to Case Else here and reaches Budget201926Q194M194NChange only through the
                    ' second pass.
                    Case "194N", "194NC", "194NF", "194NFT"

                        btnOtherSelOption.Visible = False
                        btn194NApplicability.Location = btnOtherSelOption.Location
                        btn194NApplicability.Visible = True
                        Budget201926Q194M194NChange()
                    Case "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)"


                        ' These three 194LC sub-sections load their rates right here from
                        ' MasterOtherTaxRate, keyed by section, SelectOption2 and FinY. The second
                        ' pass leaves them alone.
                        Dim dri As OleDb.OleDbDataReader
                        dri = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        dri.Read()
                        If dri.HasRows Then
                            ' The raw table figures are stored first. dTxRate and dTaxRateCheck
                            ' are then replaced by what GetCovid19Rates returns for that rate, the
                            ' section and the DateTimePicker2 date, so the adjusted value is the
                            ' one kept.
                            dTxRate = dri.Item("TaxRate")
                            dSurRate = dri.Item("Surcharge")
                            dECessRate = dri.Item("EducationCess")
                            dShecRate = dri.Item("Shec")
                            dTaxRateCheck = dri.Item("TaxRate")
                            ' Each later Item read is guarded: if the reader is found closed, the
                            ' same query is run again and its first row read, so the next Item
                            ' call has a current row. The same guard appears before later reads
                            ' throughout this routine.
                            If dri.IsClosed = True Then
                                dri = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dri.Read()
                            End If

                            dTxRate = GetCovid19Rates(Convert.ToDouble(dri.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value) 'added for 194DA

                            If dri.IsClosed = True Then
                                dri = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dri.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(dri.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)

                            If dri.IsClosed = True Then
                                dri = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dri.Read()
                            End If
                            If dri.IsClosed = True Then
                                dri = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dri.Read()
                            End If
                            ' The TDS boxes first get the table rate and are then overwritten with
                            ' the GetCovid19Rates result, so the adjusted rate is what remains.
                            ' The other-TDS box is written only when IsFormShown is True.
                            txtOtherRateTDSAct.Text = dri.Item("TaxRate")
                            If IsFormShown = True Then
                                txtOtherRateTDSOth.Text = dri.Item("TaxRate")
                            End If
                            If dri.IsClosed = True Then
                                dri = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dri.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(dri.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)  'added for 194DA
                            If dri.IsClosed = True Then
                                dri = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                dri.Read()
                            End If
                            If IsFormShown = True Then
                                txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(dri.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value) 'added for 194DA
                            End If
                            ' CalcSurECSHEC is given the adjusted TDS rate, and the surcharge,
                            ' education cess and SHEC boxes are then copied from OtherSC, OtherEC
                            ' and OtherSHEC. Val makes a blank TDS box count as 0.
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC ''01/11/2019
                            txtOtherRateSHECAct.Text = OtherSHEC ''01/11/2019
                            ' A ticked CheckBox1 overrides the education cess and SHEC boxes with
                            ' 0, while the surcharge figure stays as computed.
                            If CheckBox1.Checked = True Then ''01/11/2019
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                            End If
                        Else
                            ' No matching row: all four stored rates and all four actual boxes are
                            ' zeroed, so figures from the previous section do not carry over.
                            dTxRate = 0
                            dSurRate = 0
                            dECessRate = 0
                            dShecRate = 0
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0

                        End If
                        ' The reader is closed in both branches. If a guard above reopened it,
                        ' this closes the latest instance.
                        dri.Close()
                    Case Else
                        btnOtherSelOption.Visible = False
                        'Added for section 194LBC(2) added on 17-07-2016
                        If FinY >= 2016 And formcode = "27Q" And cmbOtherSectionCode.Text = "194LBC(2)" Then '-- Changed to 27Q From 26Q on 26-Feb-2021
                            Select Case RecptType1
                                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution", "HUF"
                                    SelectOption1 = "1"
                                Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"
                                    SelectOption1 = "A"
                            End Select

                            SelectOption2 = SelectOption1
                        ElseIf FinY >= 2016 And formcode = "27Q" And cmbOtherSectionCode.Text = "194LBB" Then
                            Select Case RecptType1
                                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                    SelectOption1 = "1"
                                Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"
                                    SelectOption1 = "A"
                            End Select

                            SelectOption2 = SelectOption1
                        ElseIf FinY >= 2015 And formcode = "27Q" And cmbOtherSectionCode.Text = "194LBA(3)" Then
                            Select Case RecptType1
                                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                    SelectOption1 = "1"
                                Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority"
                                    SelectOption1 = "A"
                            End Select

                            SelectOption2 = SelectOption1
                        ElseIf gCurrentFinyear >= 2024 And (cmbOtherSectionCode.Text = "196B" Or cmbOtherSectionCode.Text = "196C") And DateTimePicker1.Value >= "01/07/2024" Then
                            btnOtherSelOption.Visible = True
                        ElseIf gCurrentFormCode = "27EQ" Then
                            If chkSurchargeCheck.Checked = True Then

                                Select Case cmbOtherSectionCode.Text
                                    Case "A", "B", "C", "D", "E", "F", "G", "H", "I"
                                        ''If payment amount > 1 Cr, Surcharge is applicable
                                        SelectOption1 = "1A"
                                    Case Else
                                        SelectOption1 = "1"
                                End Select
                            Else
                                SelectOption1 = "1"
                            End If
                            SelectOption2 = SelectOption1

                            ' From the year and date gate, codes O and P override that key. O
                            ' takes 2 when chkLRSRemittance is ticked and 1 otherwise, and P
                            ' always takes 2. For example, O with the remittance box ticked is
                            ' looked up under key 2 instead of "1".
                            If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= CDate("01-Oct-2023") Then
                                Select Case cmbOtherSectionCode.Text
                                    Case "O"
                                        If chkLRSRemittance.Checked Then
                                            SelectOption2 = 2
                                        Else
                                            SelectOption2 = 1
                                        End If
                                    Case "P"
                                        SelectOption2 = 2
                                End Select
                            End If
                        Else
                            ' Any other 27Q section follows the same default as 26Q: "A" with the
                            ' surcharge box ticked, "1" without.
                            If chkSurchargeCheck.Checked = True Then
                                SelectOption1 = "A"
                            Else
                                SelectOption1 = "1"
                            End If
                            SelectOption2 = SelectOption1
                        End If
                End Select

                ' The surcharge tiers for 27Q/27EQ depend on recipient type. From this year gate
                ' the tier boxes are recomputed from the amount on every call. The older branches
                ' further down only reconcile what is already ticked, except for the single-tier
                ' types.
                If gCurrentFinyear >= 2017 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                    Select Case RecptType1
                        Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "UTI", "Life Insurance Corporation"
                            ' Company-like recipients get two tiers: CheckBox2 above 10000000 and
                            ' CheckBox3 above 100000000, matching their labels. Both are unticked
                            ' first so a smaller amount clears an earlier tier. For example,
                            ' 150000000 ticks CheckBox3, 20000000 ticks CheckBox2, and 5000000
                            ' ticks neither.
                            Try
                                If PnlSurch201327Q.Visible = False Then
                                    PnlSurch201327Q.Visible = True
                                End If
                                CheckBox2.Checked = False
                                CheckBox3.Checked = False
                                ' The labels are rewritten on both sides of this test, so text
                                ' written by another recipient type's branch never carries over.
                                If CheckBox3.Visible = False Then
                                    CheckBox3.Visible = True
                                    CheckBox2.Text = "2% if payment exceeds Rs. 1 Cr."
                                    CheckBox3.Text = "5% if payment exceeds Rs. 10 Cr."
                                Else
                                    CheckBox2.Text = "2% if payment exceeds Rs. 1 Cr."
                                    CheckBox3.Text = "5% if payment exceeds Rs. 10 Cr."
                                End If
                                If Val(TxtPaymentAmt.Text) > Val(100000000) Then 'added on 03-Sep-2019
                                    CheckBox3.Checked = True
                                ElseIf Val(TxtPaymentAmt.Text) > Val(10000000) Then 'added on 03-Sep-2019
                                    CheckBox2.Checked = True
                                End If
                            Catch ex As Exception

                            End Try
                            ' The two tiers are kept exclusive, and the master surcharge box
                            ' follows them: ticked when either tier is ticked, unticked when
                            ' neither is.
                            If CheckBox2.Checked = True Then
                                CheckBox3.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If

                            If CheckBox3.Checked = True Then
                                CheckBox2.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If
                            If CheckBox2.Checked = False And CheckBox3.Checked = False Then 'added on 03-Sep-2019
                                chkSurchargeCheck.Checked = False 'added on 03-Sep-2019
                            End If
                        Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "AOP (consisting except companies as members)", "AOP (except companies as members)", "BOI"
                            Dim Flag194N As Object = False
                            Try
                                If PnlSurch201327Q.Visible = False Then
                                    PnlSurch201327Q.Visible = True
                                End If


                                ' Individual-like recipients get up to four tiers. The two upper
                                ' labels are written only from the year gate, while the visibility
                                ' of CheckBox4 and CheckBox5 is decided just below.
                                If CheckBox3.Visible = False Then
                                    CheckBox3.Visible = True
                                    CheckBox2.Text = "10% if payment exceeds Rs. 50 Lac."
                                    CheckBox3.Text = "15% if payment exceeds Rs. 1 Cr."
                                    If gCurrentFinyear >= 2019 Then
                                        CheckBox4.Text = "25% if payment exceeds Rs. 2 Cr."
                                        CheckBox5.Text = "37% if payment exceeds Rs. 5 Cr."
                                    End If
                                Else
                                    CheckBox2.Text = "10% if payment exceeds Rs. 50 Lac."
                                    CheckBox3.Text = "15% if payment exceeds Rs. 1 Cr."
                                    If gCurrentFinyear >= 2019 Then
                                        CheckBox4.Text = "25% if payment exceeds Rs. 2 Cr."
                                        CheckBox5.Text = "37% if payment exceeds Rs. 5 Cr."
                                    End If
                                End If
                                ' For section 195 with one of the listed SelectOption values, the
                                ' two top tiers are hidden and Flag194N is set, which also keeps
                                ' the amount test below from ticking them. On every other path
                                ' Flag194N stays False and both boxes are shown.
                                If gCurrentFinyear >= 2019 And cmbOtherSectionCode.Text = "195" And (SelectOption = "21" Or SelectOption = "3" Or SelectOption = "22" Or SelectOption = "23") Then
                                    CheckBox4.Visible = False
                                    CheckBox5.Visible = False
                                    Flag194N = True
                                Else
                                    CheckBox4.Visible = True
                                    CheckBox5.Visible = True
                                End If
                                ' Under the new regime the top tier box is hidden. The amount test
                                ' below also skips that tier when IsNewRegime27Q is ticked, so the
                                ' highest tier on offer is CheckBox4.
                                If gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And IsNewRegime27Q.Checked = True Then
                                    CheckBox5.Visible = False
                                End If
                            Catch ex As Exception

                            End Try
                            ' For the 194N family on 27Q/27EQ the tier is chosen from the larger
                            ' of the two amount boxes, otherwise from TxtPaymentAmt. For example,
                            ' 6000000 in box A and 25000000 in box B gives 25000000.
                            Dim RalePayAmt As Double = 0
                            If gCurrentFinyear >= 2019 And (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                                RalePayAmt = Math.Max(Val(TxtPaymentAmtA.Text), Val(TxtPaymentAmtB.Text))
                            Else
                                RalePayAmt = Val(TxtPaymentAmt.Text)
                            End If

                            ' Tiers are tried from the top down and the first match wins: above
                            ' 50000000 ticks CheckBox5, above 20000000 CheckBox4, above 10000000
                            ' CheckBox3, above 5000000 CheckBox2. Each unticks the others. The top
                            ' two also need the year gate and a False Flag194N, and the top one
                            ' needs the new regime off. So 60000000 gives CheckBox4 under the new
                            ' regime and CheckBox3 with Flag194N set.
                            If gCurrentFinyear >= 2020 And Val(RalePayAmt) > Val(50000000) And Flag194N = False And IsNewRegime27Q.Checked = False Then
                                chkSurchargeCheck.Checked = True
                                CheckBox2.Checked = False
                                CheckBox3.Checked = False
                                CheckBox4.Checked = False 'added on 03-Sep-2019
                                CheckBox5.Checked = True 'added on 03-Sep-2019
                            Else
                                If gCurrentFinyear >= 2020 And Val(RalePayAmt) > Val(20000000) And Flag194N = False Then
                                    chkSurchargeCheck.Checked = True
                                    CheckBox2.Checked = False
                                    CheckBox3.Checked = False
                                    CheckBox5.Checked = False
                                    CheckBox4.Checked = True
                                Else
                                    'If New Condition start from 01/04/2020
                                    If Val(RalePayAmt) > Val(10000000) Then 'added on 03-Sep-2019
                                        chkSurchargeCheck.Checked = True
                                        CheckBox3.Checked = True
                                        CheckBox2.Checked = False
                                        CheckBox4.Checked = False
                                        CheckBox5.Checked = False
                                    ElseIf Val(RalePayAmt) > Val(5000000) Then 'added on 03-Sep-2019
                                        chkSurchargeCheck.Checked = True
                                        CheckBox3.Checked = False
                                        CheckBox4.Checked = False
                                        CheckBox5.Checked = False


                                        ' In the lowest tier, a call raised by TxtPaymentAmtA for
                                        ' the 194N family leaves CheckBox2 unticked even though
                                        ' the master box was just ticked. Any other caller ticks
                                        ' it; for example, 7000000 entered from another control
                                        ' ticks CheckBox2.
                                        If gCurrentFinyear >= 2019 And sendername = "TxtPaymentAmtA" And (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                                            CheckBox2.Checked = False
                                        Else


                                            CheckBox2.Checked = True
                                        End If

                                    Else
                                        ' Below every threshold the tier boxes are cleared only if
                                        ' the master box is also unticked, so a surcharge ticked
                                        ' by hand keeps its tiers as they are.
                                        If chkSurchargeCheck.Checked = False Then
                                            CheckBox3.Checked = False
                                            CheckBox2.Checked = False
                                            CheckBox4.Checked = False
                                            CheckBox5.Checked = False
                                        End If
                                    End If
                                End If
                            End If
                        ' Co-operative societies, firms and local authorities start with both tier
                        ' boxes hidden and CheckBox3 unticked and blank. The year Select Case
                        ' below then shows whatever applies; its first matching Case wins, so the
                        ' later-year rules replace the older ones entirely.
                        Case "Co-operative Society", "Firm", "Local Authority" 'Added on 12-Jul-16
                            If PnlSurch201327Q.Visible = False Then
                                PnlSurch201327Q.Visible = True
                            End If
                            CheckBox3.Text = ""

                            CheckBox3.Checked = False
                            CheckBox3.Visible = False
                            CheckBox2.Visible = False


                            Select Case gCurrentFinyear
                                Case Is >= 2023
                                    Select Case RecptType1
                                        ' Co-operative societies get two tiers labelled for
                                        ' 10000000 and 100000000, both unticked first. For the
                                        ' 194N family on 27Q the amount is read from
                                        ' TxtPaymentAmtA alone, otherwise from TxtPaymentAmt. For
                                        ' example, 150000000 ticks CheckBox3 and 50000000 ticks
                                        ' CheckBox2.
                                        Case "Co-operative Society"
                                            If PnlSurch201327Q.Visible = False Then
                                                PnlSurch201327Q.Visible = True
                                            End If
                                            CheckBox2.Visible = True
                                            CheckBox3.Visible = True
                                            CheckBox2.Checked = False
                                            CheckBox3.Checked = False
                                            CheckBox2.Text = "7% if payment exceeds Rs. 1 Cr."
                                            CheckBox3.Text = "12% if payment exceeds Rs. 10 Cr."
                                            '--Added on 22-Sep-2023
                                            If FinY >= 2023 And formcode = "27Q" And (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") Then
                                                If Val(TxtPaymentAmtA.Text) > Val(100000000) Then
                                                    CheckBox3.Checked = True
                                                ElseIf Val(TxtPaymentAmtA.Text) > Val(10000000) Then 'added on 03-Sep-2019
                                                    CheckBox2.Checked = True
                                                End If
                                            Else
                                                If Val(TxtPaymentAmt.Text) > Val(100000000) Then
                                                    CheckBox3.Checked = True
                                                ElseIf Val(TxtPaymentAmt.Text) > Val(10000000) Then 'added on 03-Sep-2019
                                                    CheckBox2.Checked = True
                                                End If
                                            End If
                                        ' Firms and local authorities get the single box
                                        ' CheckBox2, relabelled for the upper threshold, shown
                                        ' either way and ticked only above 100000000. For example,
                                        ' 90000000 shows it unticked.
                                        Case "Firm", "Local Authority"
                                            If Val(TxtPaymentAmt.Text) > Val(100000000) Then
                                                CheckBox2.Text = "12% if payment exceeds Rs. 10 Cr."
                                                CheckBox2.Visible = True
                                                CheckBox2.Checked = True
                                            Else
                                                CheckBox2.Text = "12% if payment exceeds Rs. 10 Cr."
                                                CheckBox2.Visible = True
                                                CheckBox2.Checked = False
                                            End If
                                    End Select
                                ' In the middle year range the label is the same whatever the
                                ' amount, and CheckBox2 keeps the hidden state set above. Its tick
                                ' is decided in the block that follows.
                                Case Is > 2016
                                    '--If payment amount > 1 Cr, Surcharge is applicable
                                    If Val(TxtPaymentAmt.Text) > Val(10000000) Then 'added on 03-Sep-2019
                                        CheckBox2.Text = "12% if payment exceeds Rs. 1 Cr."

                                    Else
                                        CheckBox2.Text = "12% if payment exceeds Rs. 1 Cr."
                                    End If
                            End Select

                            ' Only years in that middle range reach this amount test. Above
                            ' 10000000 the master box and CheckBox2 are ticked. Below it the tier
                            ' boxes are cleared unless the master box was ticked by hand.
                            If gCurrentFinyear > 2016 And gCurrentFinyear < 2023 Then
                                If Val(TxtPaymentAmt.Text) > Val(10000000) Then 'added on 03-Sep-2019
                                    chkSurchargeCheck.Checked = True
                                    CheckBox3.Checked = False
                                    CheckBox2.Checked = True
                                Else
                                    If chkSurchargeCheck.Checked = False Then
                                        CheckBox3.Checked = False
                                        CheckBox2.Checked = False
                                    End If
                                End If

                            End If
                    End Select
                ElseIf gCurrentFinyear >= 2015 And gCurrentFormCode = "27Q" Then
                    ' For the earlier 27Q years, company-like recipients are not tested on the
                    ' amount. The panel and labels are made ready and the ticks already present
                    ' are only made exclusive, with the master box following them.
                    Select Case RecptType1
                        Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "UTI", "Life Insurance Corporation"
                            Try
                                If PnlSurch201327Q.Visible = False Then
                                    PnlSurch201327Q.Visible = True
                                End If
                                If CheckBox3.Visible = False Then
                                    CheckBox3.Visible = True
                                    CheckBox2.Text = "2% if payment exceeds Rs. 1 Cr."
                                    CheckBox3.Text = "5% if payment exceeds Rs. 10 Cr."
                                End If
                            Catch ex As Exception

                            End Try
                            If CheckBox2.Checked = True Then
                                CheckBox3.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If

                            If CheckBox3.Checked = True Then
                                CheckBox2.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If
                            If CheckBox2.Checked = False And CheckBox3.Checked = False Then 'added on 03-Sep-2019
                                chkSurchargeCheck.Checked = False 'added on 03-Sep-2019
                            End If
                        Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority" 'Added on 12-Jul-16
                            If PnlSurch201327Q.Visible = False Then
                                PnlSurch201327Q.Visible = True
                            End If
                            ' These types use one tier: CheckBox3 is blanked, unticked and hidden,
                            ' and CheckBox2's label steps with the year.
                            CheckBox3.Text = ""
                            CheckBox3.Checked = False
                            CheckBox3.Visible = False
                            If gCurrentFinyear >= 2016 Then
                                CheckBox2.Text = "15% if payment exceeds Rs. 1 Cr."
                            ElseIf gCurrentFinyear >= 2015 Then
                                CheckBox2.Text = "12% if payment exceeds Rs. 1 Cr."
                            Else
                                CheckBox2.Text = "10% if payment exceeds Rs. 1 Cr."
                            End If
                            '--If payment amount > 1 Cr, Surcharge is applicable
                            If Val(TxtPaymentAmt.Text) > Val(10000000) Then 'added on 03-Sep-2019

                                ' Above 10000000 the master box and CheckBox2 are ticked. Below it
                                ' they are cleared only if the master box is unticked, so a
                                ' hand-ticked surcharge keeps its tier.
                                chkSurchargeCheck.Checked = True

                                CheckBox3.Checked = False
                                CheckBox2.Checked = True
                            Else

                                If chkSurchargeCheck.Checked = False Then
                                    CheckBox3.Checked = False
                                    CheckBox2.Checked = False
                                End If
                            End If
                    End Select
                Else
                    ' The remaining older year and form combinations, including 27EQ before the
                    ' first gate, follow the same rules as the earlier 27Q branch above.
                    Select Case RecptType1
                        Case "Non-Domestic Company", "Foreign Institution", "Offshore Fund", "Banking/Financial Institution", "UTI", "Life Insurance Corporation"
                            Try
                                If PnlSurch201327Q.Visible = False Then
                                    PnlSurch201327Q.Visible = True
                                End If
                                If CheckBox3.Visible = False Then
                                    CheckBox3.Visible = True
                                    CheckBox2.Text = "2% if payment exceeds Rs. 1 Cr."
                                    CheckBox3.Text = "5% if payment exceeds Rs. 10 Cr."
                                End If
                            Catch ex As Exception

                            End Try
                            If CheckBox2.Checked = True Then
                                CheckBox3.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If

                            If CheckBox3.Checked = True Then
                                CheckBox2.Checked = False
                                chkSurchargeCheck.Checked = True
                            End If
                            If CheckBox2.Checked = False And CheckBox3.Checked = False Then 'added on 03-Sep-2019
                                chkSurchargeCheck.Checked = False 'added on 03-Sep-2019
                            End If
                        Case "Individual", "Non-Resident", "Non-Resident HUF", "Co-operative Society", "Firm", "Local Authority" 'Added on 12-Jul-16
                            If PnlSurch201327Q.Visible = False Then
                                PnlSurch201327Q.Visible = True
                            End If
                            CheckBox3.Text = ""
                            CheckBox3.Checked = False
                            CheckBox3.Visible = False
                            If gCurrentFinyear >= 2016 Then
                                CheckBox2.Text = "15% if payment exceeds Rs. 1 Cr."
                            ElseIf gCurrentFinyear >= 2015 Then
                                CheckBox2.Text = "12% if payment exceeds Rs. 1 Cr."
                            Else
                                CheckBox2.Text = "10% if payment exceeds Rs. 1 Cr."
                            End If

                            '--If payment amount > 1 Cr, Surcharge is applicable
                            If Val(TxtPaymentAmt.Text) > Val(10000000) Then 'added on 03-Sep-2019

                                chkSurchargeCheck.Checked = True

                                CheckBox3.Checked = False
                                CheckBox2.Checked = True
                            Else

                                If chkSurchargeCheck.Checked = False Then
                                    CheckBox3.Checked = False
                                    CheckBox2.Checked = False
                                End If
                            End If
                    End Select
                End If

            ' 24Q sets both cess flags and locks the other-rate boxes for TDS, surcharge, cess and
            ' SHEC. The present-rate boxes for surcharge, cess and SHEC stay enabled.
            Case "24Q"
                SHECFlag = True
                EcessFlag = True
                txtOtherRateECOth.Enabled = False
                txtOtherRateECOth.ReadOnly = True
                txtOtherRateSHECOth.Enabled = False
                txtOtherRateSHECOth.ReadOnly = True
                TxtECessPres.Enabled = True
                TxtSHECPres.Enabled = True
                TxtSurPres.ReadOnly = False
                TxtSurPres.Enabled = True

                txtOtherRateTDSOth.Enabled = False
                txtOtherRateSurchargeOth.Enabled = False
                txtOtherRateTDSOth.ReadOnly = True
                txtOtherRateSurchargeOth.ReadOnly = True

            ' Any other form code drops the surcharge: OtherSC is zeroed and the master box is
            ' unticked and hidden.
            Case Else
                OtherSC = 0
                chkSurchargeCheck.Checked = False
                chkSurchargeCheck.Visible = False
        End Select


        ' In the second pass the section alone decides how the rate boxes are filled, using the
        ' SelectOption2 key the first pass left.
        Select Case cmbOtherSectionCode.Text
            ' These codes get no rate work here, so whatever the boxes already hold stays. The
            ' 194LC(2) sub-sections were filled in the 27Q/27EQ branch above.
            Case "195", "194LC", "194LC(2)(i)", "194LC(2)(ib)", "194LC(2)(ic)", "194I", "K"
            Case "194DA"
                ' 194DA reads the table only for dates before the cutoff. Later dates call
                ' Budget201926Q194DAChange and copy OtherSC, OtherEC and OtherSHEC into the boxes
                ' without a table read.
                If DateTimePicker1.Value < CDate("01/06/2016") Then
                    Dim drDA As OleDb.OleDbDataReader
                    drDA = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    drDA.Read()
                    If drDA.HasRows Then
                        ' Raw table figures first, then dTxRate, dTaxRateCheck and the TDS boxes
                        ' are replaced with the GetCovid19Rates result. The other-TDS box is
                        ' written only when IsFormShown is True.
                        dTxRate = drDA.Item("TaxRate")
                        dSurRate = drDA.Item("Surcharge")
                        dECessRate = drDA.Item("EducationCess")
                        dShecRate = drDA.Item("Shec")
                        dTaxRateCheck = drDA.Item("TaxRate")
                        txtOtherRateTDSAct.Text = drDA.Item("TaxRate")
                        If drDA.IsClosed = True Then
                            drDA = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drDA.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(drDA.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drDA.IsClosed = True Then
                            drDA = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drDA.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drDA.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drDA.IsClosed = True Then
                            drDA = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drDA.Read()
                        End If
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drDA.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drDA.IsClosed = True Then
                            drDA = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drDA.Read()
                        End If
                        If IsFormShown = True Then
                            txtOtherRateTDSOth.Text = drDA.Item("TaxRate")
                        End If
                        If drDA.IsClosed = True Then
                            drDA = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drDA.Read()
                        End If
                        If IsFormShown = True Then
                            txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drDA.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        End If
                        If drDA.IsClosed = True Then
                            drDA = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drDA.Read()
                        End If
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        dTxRate = 0
                        dSurRate = 0
                        dECessRate = 0
                        dShecRate = 0
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    drDA.Close()
                Else
                    Budget201926Q194DAChange()
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                End If
            Case "194D"
                ' 194D first sorts the recipient into SelectOption 1 or 2. A type in neither list
                ' keeps SelectOption from before.
                Select Case RecptType1
                    Case "Individual", "Resident Non-Corporate", "HUF", "Firm", "Non-Resident", "Offshore Fund", "Non-Resident HUF", "Co-operative Society", "Local Authority"
                        SelectOption = 1
                    Case "Domestic Company", "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Foreign Institution"
                        SelectOption = 2
                End Select
                ' From the FinY gate, on or after the cutoff date, SelectOption1 becomes "2A" for
                ' a domestic company and "A" for every other type. On the other paths
                ' SelectOption1 keeps the value it already had, such as the "A" or "1" default
                ' from the first pass.
                Select Case FinY
                    Case Is >= 2016
                        If CDate(Format(DateTimePicker1.Value, "dd/MM/yyyy")) >= CDate("01/04/2016") Then
                            Select Case RecptType1
                                Case "Domestic Company"
                                    SelectOption1 = "2A"
                                Case Else
                                    SelectOption1 = "A"
                            End Select
                        Else
                            SelectOption2 = SelectOption1
                        End If
                    Case Else
                        SelectOption2 = SelectOption1
                End Select
                ' Whatever branch ran, the lookup key is SelectOption1, copied into SelectOption2
                ' just before the query.
                SelectOption2 = SelectOption1
                Dim drD As OleDb.OleDbDataReader
                drD = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                drD.Read()
                If drD.HasRows Then
                    ' From here 194D follows the same pattern as the generic path: raw figures,
                    ' then adjusted rates, then the surcharge and cess fill.
                    dTxRate = drD.Item("TaxRate")
                    dSurRate = drD.Item("Surcharge")
                    dECessRate = drD.Item("EducationCess")
                    dShecRate = drD.Item("Shec")
                    dTaxRateCheck = drD.Item("TaxRate")
                    txtOtherRateTDSAct.Text = drD.Item("TaxRate")
                    If IsFormShown = True Then
                        txtOtherRateTDSOth.Text = drD.Item("TaxRate")
                    End If
                    If drD.IsClosed = True Then
                        drD = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drD.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(drD.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If drD.IsClosed = True Then
                        drD = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drD.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drD.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If drD.IsClosed = True Then
                        drD = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drD.Read()
                    End If
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drD.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If drD.IsClosed = True Then
                        drD = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drD.Read()
                    End If
                    If IsFormShown = True Then
                        txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drD.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    End If
                    If drD.IsClosed = True Then
                        drD = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drD.Read()
                    End If
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    dTxRate = 0
                    dSurRate = 0
                    dECessRate = 0
                    dShecRate = 0
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                drD.Close()
            Case "194EE"
                ' 194EE reads the table only before the cutoff. Later dates use fixed rates with
                ' no table read.
                If DateTimePicker1.Value < CDate("01/06/2016") Then
                    Dim drEE As OleDb.OleDbDataReader
                    drEE = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    drEE.Read()
                    If drEE.HasRows Then
                        dTxRate = drEE.Item("TaxRate")
                        dSurRate = drEE.Item("Surcharge")
                        dECessRate = drEE.Item("EducationCess")
                        dShecRate = drEE.Item("Shec")
                        dTaxRateCheck = drEE.Item("TaxRate")
                        txtOtherRateTDSAct.Text = drEE.Item("TaxRate")
                        If IsFormShown = True Then
                            txtOtherRateTDSOth.Text = drEE.Item("TaxRate")
                        End If
                        If drEE.IsClosed = True Then
                            drEE = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drEE.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(drEE.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drEE.IsClosed = True Then
                            drEE = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drEE.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drEE.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drEE.IsClosed = True Then
                            drEE = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drEE.Read()
                        End If
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drEE.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drEE.IsClosed = True Then
                            drEE = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drEE.Read()
                        End If
                        If IsFormShown = True Then
                            txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drEE.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        End If
                        If drEE.IsClosed = True Then
                            drEE = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drEE.Read()
                        End If
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        dTxRate = 0
                        dSurRate = 0
                        dECessRate = 0
                        dShecRate = 0
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    drEE.Close()
                Else
                    ' From the cutoff the base rate is 10, so both TDS boxes get it first. The
                    ' other-TDS box is written only when IsFormShown is True.
                    txtOtherRateTDSAct.Text = "10"
                    If IsFormShown = True Then
                        txtOtherRateTDSOth.Text = "10"
                    End If
                    ' When the PAN box holds one of the placeholder values PANNOTAVBL, PANINVALID
                    ' or PANAPPLIED, the base rate becomes 20 instead. Because of Option Compare
                    ' Text, "panapplied" also matches.
                    If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED" Then
                        txtOtherRateTDSAct.Text = "20"
                        If IsFormShown = True Then
                            txtOtherRateTDSOth.Text = "20"
                        End If
                    End If
                    ' The fixed rate is then passed through GetCovid19Rates with the section and
                    ' the DateTimePicker2 date. Surcharge and cess are derived from that adjusted
                    ' rate.
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown = True Then
                        txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    End If
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                End If
            Case "194G"
                ' 194G has three periods: before the first cutoff the rate comes from the table,
                ' on or after the later cutoff it is fixed at 2, and in between at 5. Each fixed
                ' rate is then adjusted by GetCovid19Rates.
                If DateTimePicker1.Value < CDate("01/06/2016") Then
                    Dim drG As OleDb.OleDbDataReader
                    drG = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    drG.Read()
                    If drG.HasRows Then
                        dTxRate = drG.Item("TaxRate")
                        If drG.IsClosed = True Then
                            drG = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drG.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(drG.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drG.IsClosed = True Then
                            drG = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drG.Read()
                        End If
                        dSurRate = drG.Item("Surcharge")
                        dECessRate = drG.Item("EducationCess")
                        dShecRate = drG.Item("Shec")
                        dTaxRateCheck = drG.Item("TaxRate")
                        txtOtherRateTDSAct.Text = drG.Item("TaxRate")
                        If IsFormShown = True Then
                            txtOtherRateTDSOth.Text = drG.Item("TaxRate")
                        End If
                        If drG.IsClosed = True Then
                            drG = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drG.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drG.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drG.IsClosed = True Then
                            drG = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drG.Read()
                        End If
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drG.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drG.IsClosed = True Then
                            drG = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drG.Read()
                        End If
                        If IsFormShown = True Then
                            txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drG.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        End If
                        If drG.IsClosed = True Then
                            drG = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drG.Read()
                        End If
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        dTxRate = 0
                        dSurRate = 0
                        dECessRate = 0
                        dShecRate = 0
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    drG.Close()
                ElseIf DateTimePicker1.Value >= CDate("01/10/2024") Then
                    ' dTxRate keeps the unadjusted fixed rate, while the TDS boxes end up with the
                    ' adjusted one.
                    txtOtherRateTDSAct.Text = "2"
                    If IsFormShown = True Then
                        txtOtherRateTDSOth.Text = "2"
                    End If
                    dTxRate = "2"
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown = True Then
                        txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    End If
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    ' In the middle period the fixed rate is 5, otherwise handled exactly like the
                    ' later period.
                    txtOtherRateTDSAct.Text = "5"
                    If IsFormShown = True Then
                        txtOtherRateTDSOth.Text = "5"
                    End If
                    dTxRate = "5"
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown = True Then
                        txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    End If
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                End If
            Case "194H"
                ' 194H uses the same three periods and rates as 194G.
                If DateTimePicker1.Value < CDate("01/06/2016") Then
                    Dim drH As OleDb.OleDbDataReader
                    drH = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                    drH.Read()
                    If drH.HasRows Then
                        dTxRate = drH.Item("TaxRate")
                        If drH.IsClosed = True Then
                            drH = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drH.Read()
                        End If
                        dTxRate = GetCovid19Rates(Convert.ToDouble(drH.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drH.IsClosed = True Then
                            drH = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drH.Read()
                        End If
                        dSurRate = drH.Item("Surcharge")
                        dECessRate = drH.Item("EducationCess")
                        dShecRate = drH.Item("Shec")
                        dTaxRateCheck = drH.Item("TaxRate")
                        txtOtherRateTDSAct.Text = drH.Item("TaxRate")
                        If IsFormShown = True Then
                            txtOtherRateTDSOth.Text = drH.Item("TaxRate")
                        End If
                        If drH.IsClosed = True Then
                            drH = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drH.Read()
                        End If
                        dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drH.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drH.IsClosed = True Then
                            drH = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drH.Read()
                        End If
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drH.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drH.IsClosed = True Then
                            drH = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drH.Read()
                        End If
                        If IsFormShown = True Then
                            txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drH.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        End If
                        If drH.IsClosed = True Then
                            drH = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drH.Read()
                        End If
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                        txtOtherRateSurchargeAct.Text = OtherSC
                        txtOtherRateECAct.Text = OtherEC
                        txtOtherRateSHECAct.Text = OtherSHEC
                    Else
                        dTxRate = 0
                        dSurRate = 0
                        dECessRate = 0
                        dShecRate = 0
                        txtOtherRateTDSAct.Text = 0
                        txtOtherRateSurchargeAct.Text = 0
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                    drH.Close()
                ElseIf DateTimePicker1.Value >= CDate("01/10/2024") Then
                    txtOtherRateTDSAct.Text = "2"
                    If IsFormShown = True Then
                        txtOtherRateTDSOth.Text = "2"
                    End If
                    dTxRate = "2"
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown = True Then
                        txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    End If
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                Else
                    txtOtherRateTDSAct.Text = "5"
                    If IsFormShown = True Then
                        txtOtherRateTDSOth.Text = "5"
                    End If
                    dTxRate = "5"
                    txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If IsFormShown = True Then
                        txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    End If
                    CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                End If
            Case "194LBB"
                ' For 194LBB, 27Q uses the table only before the cutoff. Every other form code
                ' always uses the table, with no date test.
                Select Case gCurrentFormCode
                    Case "27Q"
                        If DateTimePicker1.Value < CDate("01/06/2016") Then
                            Dim drLBB As OleDb.OleDbDataReader
                            drLBB = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drLBB.Read()
                            If drLBB.HasRows Then
                                dTxRate = drLBB.Item("TaxRate")
                                If drLBB.IsClosed = True Then
                                    drLBB = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    drLBB.Read()
                                End If
                                dTxRate = GetCovid19Rates(Convert.ToDouble(drLBB.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                If drLBB.IsClosed = True Then
                                    drLBB = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    drLBB.Read()
                                End If
                                dSurRate = drLBB.Item("Surcharge")
                                dECessRate = drLBB.Item("EducationCess")
                                dShecRate = drLBB.Item("Shec")
                                dTaxRateCheck = drLBB.Item("TaxRate")
                                txtOtherRateTDSAct.Text = drLBB.Item("TaxRate")
                                If IsFormShown = True Then
                                    txtOtherRateTDSOth.Text = drLBB.Item("TaxRate")
                                End If
                                If drLBB.IsClosed = True Then
                                    drLBB = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    drLBB.Read()
                                End If
                                dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drLBB.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                If drLBB.IsClosed = True Then
                                    drLBB = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    drLBB.Read()
                                End If
                                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drLBB.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                If drLBB.IsClosed = True Then
                                    drLBB = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    drLBB.Read()
                                End If
                                If IsFormShown = True Then
                                    txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drLBB.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                                End If
                                If drLBB.IsClosed = True Then
                                    drLBB = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                    drLBB.Read()
                                End If
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                                txtOtherRateSurchargeAct.Text = OtherSC
                                txtOtherRateECAct.Text = OtherEC
                                txtOtherRateSHECAct.Text = OtherSHEC
                            Else
                                dTxRate = 0
                                dSurRate = 0
                                dECessRate = 0
                                dShecRate = 0
                                txtOtherRateTDSAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSHECAct.Text = 0
                            End If
                            drLBB.Close()
                        Else
                            ' From the cutoff on 27Q, key "1" gives a fixed 40 and key "A" a fixed
                            ' 30, without GetCovid19Rates. Any other SelectOption2 value leaves
                            ' every rate box as it was.
                            If SelectOption2 = "1" Then
                                txtOtherRateTDSAct.Text = "40"
                                If IsFormShown = True Then
                                    txtOtherRateTDSOth.Text = "40"
                                End If
                                dTxRate = "40"
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                                txtOtherRateSurchargeAct.Text = OtherSC
                                txtOtherRateECAct.Text = OtherEC
                                txtOtherRateSHECAct.Text = OtherSHEC
                            ElseIf SelectOption2 = "A" Then
                                txtOtherRateTDSAct.Text = "30"
                                If IsFormShown = True Then
                                    txtOtherRateTDSOth.Text = "30"
                                End If
                                dTxRate = "30"
                                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                                txtOtherRateSurchargeAct.Text = OtherSC
                                txtOtherRateECAct.Text = OtherEC
                                txtOtherRateSHECAct.Text = OtherSHEC
                            End If
                        End If
                    Case Else
                        ' Other form codes read the 194LBB row directly, whatever the date.
                        Dim drLBBOth As OleDb.OleDbDataReader
                        drLBBOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drLBBOth.Read()
                        If drLBBOth.HasRows Then
                            dTxRate = drLBBOth.Item("TaxRate")
                            If drLBBOth.IsClosed = True Then
                                drLBBOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                drLBBOth.Read()
                            End If
                            dTxRate = GetCovid19Rates(Convert.ToDouble(drLBBOth.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If drLBBOth.IsClosed = True Then
                                drLBBOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                drLBBOth.Read()
                            End If
                            dSurRate = drLBBOth.Item("Surcharge")
                            dECessRate = drLBBOth.Item("EducationCess")
                            dShecRate = drLBBOth.Item("Shec")
                            dTaxRateCheck = drLBBOth.Item("TaxRate")
                            txtOtherRateTDSAct.Text = drLBBOth.Item("TaxRate")
                            If IsFormShown = True Then
                                txtOtherRateTDSOth.Text = drLBBOth.Item("TaxRate")
                            End If
                            If drLBBOth.IsClosed = True Then
                                drLBBOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                drLBBOth.Read()
                            End If
                            dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drLBBOth.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If drLBBOth.IsClosed = True Then
                                drLBBOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                drLBBOth.Read()
                            End If
                            txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drLBBOth.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            If drLBBOth.IsClosed = True Then
                                drLBBOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                drLBBOth.Read()
                            End If
                            If IsFormShown = True Then
                                txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drLBBOth.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                            End If
                            If drLBBOth.IsClosed = True Then
                                drLBBOth = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                                drLBBOth.Read()
                            End If
                            CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                            txtOtherRateSurchargeAct.Text = OtherSC
                            txtOtherRateECAct.Text = OtherEC
                            txtOtherRateSHECAct.Text = OtherSHEC
                        Else
                            dTxRate = 0
                            dSurRate = 0
                            dECessRate = 0
                            dShecRate = 0
                            txtOtherRateTDSAct.Text = 0
                            txtOtherRateSurchargeAct.Text = 0
                            txtOtherRateECAct.Text = 0
                            txtOtherRateSHECAct.Text = 0
                        End If
                        drLBBOth.Close()
                End Select
            ' On 26Q, and for the 194N family on 27Q/27EQ, Budget201926Q194M194NChange already ran
            ' in the first pass and runs again here. For 194M on 27Q/27EQ and for other form
            ' codes, this is the only call.
            Case "194M", "194N", "194NC", "194NF", "194NFT"
                btnOtherSelOption.Visible = False
                Budget201926Q194M194NChange()
            ' The first pass calls these rate routines on 26Q only. For other form codes this
            ' second-pass call is the only one.
            Case "194K"
                Section194KRates()
            Case "194O"
                Section194ORates()
            Case "194Q"
                Section194QRates()
            Case "194R", "194RP"
                Section194RRates()
            Case "194S", "194SP"
                Section194SRates()
            Case Else
                ' Generic path for every remaining section: one MasterOtherTaxRate row keyed by
                ' section, SelectOption2 and FinY. The raw figures are stored first, then the tax
                ' rates are adjusted through GetCovid19Rates.
                Dim drRate As OleDb.OleDbDataReader
                drRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                drRate.Read()
                If drRate.HasRows Then
                    dTxRate = drRate.Item("TaxRate")
                    dSurRate = drRate.Item("Surcharge")
                    dECessRate = drRate.Item("EducationCess")
                    dShecRate = drRate.Item("Shec")
                    dTaxRateCheck = drRate.Item("TaxRate")
                    If drRate.IsClosed = True Then
                        drRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drRate.Read()
                    End If
                    dTxRate = GetCovid19Rates(Convert.ToDouble(drRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If drRate.IsClosed = True Then
                        drRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drRate.Read()
                    End If
                    dTaxRateCheck = GetCovid19Rates(Convert.ToDouble(drRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                    If drRate.IsClosed = True Then
                        drRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                        drRate.Read()
                    End If
                    ' For 27EQ after the FinY gate, the adjusted rate goes to Budget201727EQChange
                    ' and the TDS boxes are left to that routine. CalcSurECSHEC is not called on
                    ' this path, so OtherSC, OtherEC and OtherSHEC are copied below without being
                    ' recomputed here.
                    If FinY > 2016 And gCurrentFormCode = "27EQ" Then
                        Budget201727EQChange(dTaxRateCheck)
                    Else
                        If drRate.IsClosed = True Then
                            drRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drRate.Read()
                        End If
                        ' On other form codes both TDS boxes take the raw rate and then the
                        ' adjusted one. CalcSurECSHEC is fed the adjusted rate.
                        txtOtherRateTDSAct.Text = drRate.Item("TaxRate")
                        If IsFormShown = True Then
                            txtOtherRateTDSOth.Text = drRate.Item("TaxRate")
                        End If
                        If drRate.IsClosed = True Then
                            drRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drRate.Read()
                        End If
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(drRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        If drRate.IsClosed = True Then
                            drRate = getDataReader(ReturnQueryStr("MasterOtherTaxRate", cmbOtherSectionCode.Text, SelectOption2, FinY, "", "", False, ""))
                            drRate.Read()
                        End If
                        If IsFormShown = True Then
                            txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(drRate.Item("TaxRate")), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        End If
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                    End If
                    ' Both paths end by copying the three derived figures into the actual boxes.
                    txtOtherRateSurchargeAct.Text = OtherSC
                    txtOtherRateECAct.Text = OtherEC
                    txtOtherRateSHECAct.Text = OtherSHEC
                    ' A ticked CheckBox1 zeroes the cess and SHEC boxes for every section on this
                    ' path.
                    If CheckBox1.Checked = True Then
                        txtOtherRateECAct.Text = 0
                        txtOtherRateSHECAct.Text = 0
                    End If
                Else
                    ' With no row, all stored rates and actual boxes are zeroed.
                    dTxRate = 0
                    dSurRate = 0
                    dECessRate = 0
                    dShecRate = 0
                    txtOtherRateTDSAct.Text = 0
                    txtOtherRateSurchargeAct.Text = 0
                    txtOtherRateECAct.Text = 0
                    txtOtherRateSHECAct.Text = 0
                End If
                drRate.Close()
        End Select

        ' In the third pass the section text is trimmed, unlike in the two passes above, so a
        ' value padded with spaces still matches here.
        Select Case cmbOtherSectionCode.Text.Trim()
            Case "194BP", "194RP", "194SP", "194BAP"

                ' These codes carry a 0 TDS rate. Both TDS boxes and TxTTDSPres are zeroed and the
                ' other and present boxes are disabled, overriding whatever the second pass put
                ' there.
                txtOtherRateTDSAct.Text = 0
                If IsFormShown = True Then
                    txtOtherRateTDSOth.Text = 0
                End If
                TxTTDSPres.Text = 0
                txtOtherRateTDSOth.Enabled = False
                TxTTDSPres.Enabled = False
            ' For O and Q from this year gate, the deductee's row in dttempDed decides whether
            ' surcharge and cess are dropped.
            Case "O", "Q"
                If gCurrentFinyear >= 2025 Then
                    If dttempDed.Rows.Count > 0 Then
                        Dim Str() As DataRow
                        ' The cached deductee table is filtered by the selected DeducteeID, and
                        ' only the first matching row is used. An empty table or no match leaves
                        ' every figure as set above.
                        Str = dttempDed.Select("[DeducteeID]='" & CboDeducteeCode.SelectedValue & "'")
                        If Str.Count > 0 Then
                            ' On 27EQ, a PermanentEstablishment value of "Y" (any case, through
                            ' Option Compare Text) unticks both tier boxes and zeroes the actual
                            ' and other surcharge and education cess boxes. SHEC is not touched.
                            If gCurrentFormCode = "27EQ" And Str(0)("PermanentEstablishment").ToString() = "Y" Then
                                CheckBox2.Checked = False
                                CheckBox3.Checked = False
                                txtOtherRateECAct.Text = 0
                                txtOtherRateSurchargeAct.Text = 0
                                txtOtherRateECOth.Text = 0
                                txtOtherRateSurchargeOth.Text = 0

                            End If
                        End If
                    End If
                End If
        End Select


        ' r defaults to 0, so any failure in the lookup below leaves the new-regime box hidden.
        Dim r As Short = 0
        r = 0
        Try
            ' RecState is read for the selected deductee, with single quotes doubled in the ID
            ' before it goes into the SQL text. Any exception, including a value that cannot
            ' become a Short, is swallowed and r stays 0.
            r = GetScalarValue("select RecState from deducteemaster where deducteeid = '" & Replace(CStr(CboDeducteeCode.SelectedValue), "'", "''") & "'")
        Catch ex As Exception

        End Try


        ' The new-regime box is always placed 25 pixels below the deductee name box, even when it
        ' ends up hidden.
        IsNewRegime27Q.Top = CboDeDeducteeName.Top + 25
        ' For 27Q/27EQ from this year gate, the box is hidden first and shown again only for the
        ' listed individual-like recipient types whose RecState is 2. Company-like and other types
        ' never see it on this path.
        If (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") And gCurrentFinyear >= 2023 Then
            IsNewRegime27Q.Visible = False
            IsNewRegime27Q.Left = 310
            Select Case RecptType1
                Case "Individual", "Non-Resident", "Non-Resident HUF", "HUF", "Artifical Juridical Person", "AOP (consisting companies as members)", "AOP (companies as members)", "BOI"
                    If r = 2 Then
                        IsNewRegime27Q.Visible = True
                    End If
                Case Else
                    ''Do Nothing for others
            End Select
            ' DoEvents processes pending window messages before the routine returns, so the moved
            ' and possibly shown box is painted at once.
            System.Windows.Forms.Application.DoEvents()
        End If




    End Sub

End Class

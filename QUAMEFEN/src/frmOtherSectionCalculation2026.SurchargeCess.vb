' Works out the surcharge, education cess and secondary higher education cess for one deduction
' entry on this form, writes them into paired actual and other rate text boxes, and unlocks or
' locks the surcharge boxes to match. CalcSurECSHEC first sets the two cess percentages from
' gCurrentFinyear. It then clears them for resident 27EQ entries and for certain PAN statuses.
' Next it picks a surcharge percentage from the deductee type in CboDeDeducteeName, the CheckBox2
' to CheckBox5 ticks and, in some cases, the payment amount. Results pass through the shared
' fields OtherSC, OtherEC and OtherSHEC, which the closing lines copy into the boxes, so those
' fields must hold final values when the Select ends. Option Compare Text makes every string
' comparison here ignore case.
Option Compare Text
Imports Telerik.WinControls.UI
Imports DataAccessLayer.AccessDataLayer
Imports GenricClass.GenClass
Imports GenerateSelectionQuary.GenerateSelection
Imports GenricClass.ReportFunction
Imports Telerik.WinControls
Partial Public Class frmOtherSectionCalculation2026
    Inherits RadForm


    ''' <summary>
    ''' txt is the base amount that every surcharge and cess percentage is applied to, and
    ''' sendername is passed only to Check194N2021CheckBoxes. The method reads form controls and
    ''' globals, writes text boxes and the OtherSC, OtherEC and OtherSHEC fields, and returns
    ''' nothing.
    ''' </summary>
    Sub CalcSurECSHEC(ByVal txt As Double, Optional ByVal sendername As String = "")
        Try
            If (txt = Val("")) Then
                txt = 0

            End If
        Catch

        End Try
        ' Cess percentages are held as fractions, so 0.04 is 4 percent. Both start at zero, are
        ' set by year just below, and may then be cleared by the resident and PAN checks before
        ' any amount is worked out.
        Dim EDUPerc As Double = 0
        Dim SHCESSPerc As Double = 0
        EDUPerc = 0
        SHCESSPerc = 0
        ' Years after 2017 use a single 4 percent cess with no secondary cess. Earlier years split
        ' it into 2 percent plus 1 percent. On a base of 1000 with no surcharge that gives 40, or
        ' 20 plus 10.
        If gCurrentFinyear > 2017 Then
            EDUPerc = 0.04
            SHCESSPerc = 0
        Else
            EDUPerc = 0.02
            SHCESSPerc = 0.01
        End If

        ' Resident 27EQ entries carry no cess and no surcharge choice. The surcharge panel is
        ' hidden and CheckBox2 to CheckBox5 are unticked and disabled, so the tick-driven rates
        ' below start from no tick.
        If gCurrentFormCode = "27EQ" And IsResident = True Then
            EDUPerc = 0
            SHCESSPerc = 0
            PnlSurch201327Q.Visible = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            CheckBox2.Enabled = False
            CheckBox3.Enabled = False
            CheckBox4.Enabled = False
            CheckBox5.Enabled = False
        End If
        ' And binds tighter than Or, so the 27EQ test applies only to PANNOTAVBL. PANINVALID and
        ' PANAPPLIED enter this block for any form code.
        If (gCurrentFormCode = "27EQ" And Me.CboDeducteePAN.Text = "PANNOTAVBL" Or Me.CboDeducteePAN.Text = "PANINVALID" Or Me.CboDeducteePAN.Text = "PANAPPLIED") Then
            ' The two listed section codes keep their year-based cess whatever the PAN status.
            If Me.cmbOtherSectionCode.Text <> "394(1)-8.D(a)" And Me.cmbOtherSectionCode.Text <> "394(1)-7.D(a)" Then
                ' From 2025 the cess is cleared only when the deductee's row in dttempDed is found
                ' and its PermanentEstablishment is N. With no table rows, no matching row or any
                ' other value, the year-based percentages stay. Before 2025 the cess is cleared
                ' outright for these PAN statuses.
                If gCurrentFinyear >= 2025 Then
                    If dttempDed.Rows.Count > 0 Then
                        ' Filters by DeducteeID using the selected value of CboDeducteeCode placed
                        ' inside quotes; only the first matching row is consulted below.
                        Dim rows As DataRow() = dttempDed.Select("[DeducteeID]='" & Me.CboDeducteeCode.SelectedValue & "'")

                        If rows.Count > 0 Then
                            ' ToString turns a DBNull field into text, so a missing value compares
                            ' as not N instead of throwing.
                            If rows(0)("PermanentEstablishment").ToString() = "N" Then
                                EDUPerc = 0
                                SHCESSPerc = 0
                            End If

                        End If
                    End If
                Else
                    EDUPerc = 0
                    SHCESSPerc = 0

                End If


            End If
        End If
        ' Any exception in this block, such as a failed CDbl, is swallowed by the empty Catch.
        ' That skips everything after the failing line, including the closing writes, and leaves
        ' the boxes as far as they got.
        Try
            ' A non-numeric actual surcharge box is reset to 0 so the CDbl checks in each branch
            ' can read it without throwing.
            If Not IsNumeric(txtOtherRateSurchargeAct.Text) Then txtOtherRateSurchargeAct.Text = "0"

            ' FinY below 2013 matches an empty case. Nothing is recomputed, and the closing lines
            ' write whatever OtherSC, OtherEC and OtherSHEC already held from an earlier call.
            Select Case FinY
                Case Is < 2013
                Case Else
                    ' The outer choice uses formcode, while the branches inside test
                    ' gCurrentFormCode and gCurrentFinyear, so the branch taken depends on both
                    ' pairs.
                    Select Case formcode

                        Case "27Q", "27EQ"
                            ' These are the rules for years after 2017 minus one, that is from
                            ' 2017, on 27Q or 27EQ. The deductee type in CboDeDeducteeName, read
                            ' with Val, picks one of three surcharge schemes, and any other type
                            ' gets no surcharge.
                            If gCurrentFinyear > 2016 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                            ' For types 3, 4, 7, 9, 10 and 11 the surcharge is 5 percent with
                            ' CheckBox3 or 2 percent with CheckBox2. When both are ticked, the
                            ' later CheckBox2 test wins, so a base of 1000 gives 20, not 50.
                            If (Val(Me.CboDeDeducteeName.SelectedValue) = 7 Or Val(Me.CboDeDeducteeName.SelectedValue) = 9 Or Val(Me.CboDeDeducteeName.SelectedValue) = 10 Or Val(Me.CboDeDeducteeName.SelectedValue) = 11 Or Val(Me.CboDeDeducteeName.SelectedValue) = 3 Or Val(Me.CboDeDeducteeName.SelectedValue) = 4) Then
                                OtherSC = 0
                                If Me.CheckBox3.Checked = True Then
                                    OtherSC = Val(txt) * 0.05
                                End If
                                If Me.CheckBox2.Checked = True Then
                                    OtherSC = Val(txt) * 0.02
                                End If
                                txtOtherRateSurchargeOth.Text = OtherSC
                                ' A blank or non-numeric box is set to zero before the Select, so
                                ' CDbl reads it as zero here. When the box holds a non-zero amount, the amount
                                ' entered there is kept for the actual cess worked out below.
                                If CDbl(txtOtherRateSurchargeAct.Text) = 0 Then
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                End If
                                ' Cess is charged on the base plus surcharge and rounded to four
                                ' decimals. With a base of 1000, a surcharge of 20 and the 4
                                ' percent rate, OtherEC is (1000 + 20) x 0.04 = 40.8000.
                                OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")
                                ' The actual cess is built from the actual TDS and actual
                                ' surcharge boxes rather than from txt, so a hand-entered actual
                                ' surcharge kept by the guard above feeds into it.
                                txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * EDUPerc
                                txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * SHCESSPerc

                                txtOtherRateECOth.Text = OtherEC
                                txtOtherRateSHECOth.Text = OtherSHEC
                                ' With a surcharge in play, all the other-rate and Pres boxes are
                                ' opened for editing. The block below locks the surcharge pair
                                ' again when no tick is set.
                                txtOtherRateSurchargeOth.Enabled = True
                                txtOtherRateSurchargeOth.ReadOnly = False
                                TxtSurPres.Enabled = True
                                TxtSurPres.ReadOnly = False

                                txtOtherRateECOth.Enabled = True
                                txtOtherRateECOth.ReadOnly = False
                                TxtECessPres.Enabled = True
                                TxtECessPres.ReadOnly = False
                                txtOtherRateSHECOth.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                TxtSHECPres.Enabled = True
                                TxtSHECPres.ReadOnly = False

                                ' No tick means no surcharge. The cess is recomputed on the base
                                ' alone, both surcharge boxes show 0 and become disabled and
                                ' read-only, and the cess boxes stay editable.
                                If Me.CheckBox3.Checked = False And Me.CheckBox2.Checked = False Then
                                    OtherSC = 0
                                    OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                    OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")


                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC

                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)
                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateECOth.Enabled = True
                                    txtOtherRateECOth.ReadOnly = False
                                    TxtECessPres.Enabled = True
                                    TxtECessPres.ReadOnly = False

                                    txtOtherRateSHECOth.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                    TxtSHECPres.Enabled = True
                                    TxtSHECPres.ReadOnly = False

                                End If

                            ElseIf Val(Me.CboDeDeducteeName.SelectedValue) = 0 Or Val(Me.CboDeDeducteeName.SelectedValue) = 5 Or Val(Me.CboDeDeducteeName.SelectedValue) = 8 Or Val(Me.CboDeDeducteeName.SelectedValue) = 12 Or Val(Me.CboDeDeducteeName.SelectedValue) = 13 Or Val(Me.CboDeDeducteeName.SelectedValue) = 14 Or Val(Me.CboDeDeducteeName.SelectedValue) = 15 Or Val(Me.CboDeDeducteeName.SelectedValue) = 16 Or Val(Me.CboDeDeducteeName.SelectedValue) = 17 Or Val(Me.CboDeDeducteeName.SelectedValue) = 18 Then
                                OtherSC = 0
                                ' On 27EQ, a CheckBox1 tick clears CheckBox2 and CheckBox3 before
                                ' Check194N2021CheckBoxes runs and before any rate is read. The
                                ' block near the end of this branch then zeroes surcharge and cess
                                ' altogether.
                                If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                                    CheckBox2.Checked = False
                                    CheckBox3.Checked = False
                                End If
                                ' This is called before the ticks are read, so any change it makes
                                ' to CheckBox2 to CheckBox5 shows up in the rate chosen next.
                                Check194N2021CheckBoxes(sendername)
                                ' The tests run in the order CheckBox3, CheckBox2, CheckBox4,
                                ' CheckBox5, and each overwrites OtherSC, so the last ticked box
                                ' in that order wins. With CheckBox2 and CheckBox5 both ticked, a
                                ' base of 1000 gives 370.
                                If Me.CheckBox3.Checked = True Then
                                    OtherSC = Val(txt) * 0.15
                                End If
                                If Me.CheckBox2.Checked = True Then
                                    OtherSC = Val(txt) * 0.1
                                End If
                                If Me.CheckBox4.Checked = True Then
                                    OtherSC = Val(txt) * 0.25
                                End If
                                If Me.CheckBox5.Checked = True Then
                                    OtherSC = Val(txt) * 0.37
                                End If
                                ' From 2023, type 13 takes 7 percent with CheckBox2 or 12 percent
                                ' with CheckBox3. These tests come after the CheckBox4 and
                                ' CheckBox5 tests, so they also replace those rates when CheckBox2
                                ' or CheckBox3 is ticked alongside.
                                If Val(Me.CboDeDeducteeName.SelectedValue) = 13 And gCurrentFinyear >= 2023 Then
                                    If Me.CheckBox2.Checked = True Then
                                        OtherSC = Val(txt) * 0.07
                                    End If
                                    If Me.CheckBox3.Checked = True Then
                                        OtherSC = Val(txt) * 0.12
                                    End If
                                End If
                                ' The write-out matches the first scheme. The other surcharge box
                                ' always gets OtherSC, and the actual surcharge box gets it only
                                ' when it still reads zero; then cess follows on both sides.
                                txtOtherRateSurchargeOth.Text = OtherSC
                                If CDbl(txtOtherRateSurchargeAct.Text) = 0 Then
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                End If
                                ' In years with the split rate, a surcharge of 100 on a base of
                                ' 1000 gives OtherEC = 1100 x 0.02 = 22.0000 and OtherSHEC = 1100
                                ' x 0.01 = 11.0000.
                                OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")
                                txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * EDUPerc
                                txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * SHCESSPerc
                                txtOtherRateECOth.Text = OtherEC
                                txtOtherRateSHECOth.Text = OtherSHEC
                                txtOtherRateSurchargeOth.Enabled = True
                                txtOtherRateSurchargeOth.ReadOnly = False
                                TxtSurPres.Enabled = True
                                TxtSurPres.ReadOnly = False

                                txtOtherRateECOth.Enabled = True
                                txtOtherRateECOth.ReadOnly = False
                                TxtECessPres.Enabled = True
                                TxtECessPres.ReadOnly = False
                                txtOtherRateSHECOth.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                TxtSHECPres.Enabled = True
                                TxtSHECPres.ReadOnly = False

                                ' The surcharge is cleared and locked only when none of the four
                                ' boxes is ticked; any single tick keeps the pair open.
                                If Me.CheckBox3.Checked = False And Me.CheckBox2.Checked = False And Me.CheckBox4.Checked = False And Me.CheckBox5.Checked = False Then
                                    OtherSC = 0
                                    OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                    OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")


                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC

                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)
                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateECOth.Enabled = True
                                    txtOtherRateECOth.ReadOnly = False
                                    TxtECessPres.Enabled = True
                                    TxtECessPres.ReadOnly = False

                                    txtOtherRateSHECOth.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                    TxtSHECPres.Enabled = True
                                    TxtSHECPres.ReadOnly = False

                                End If
                                ' A CheckBox1 tick on 27EQ overrides everything above: surcharge
                                ' and both cess amounts become zero, and the other cess boxes show
                                ' 0.
                                If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                                    OtherSC = 0
                                    OtherEC = 0
                                    OtherSHEC = 0

                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC
                                End If
                            ElseIf Val(Me.CboDeDeducteeName.SelectedValue) = 6 Or Val(Me.CboDeDeducteeName.SelectedValue) = 13 Then
                                OtherSC = 0
                                ' On 27EQ, a CheckBox1 tick clears CheckBox2 and CheckBox3 first;
                                ' the zeroing of surcharge and cess comes at the end of this
                                ' branch.
                                If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                                    CheckBox2.Checked = False
                                    CheckBox3.Checked = False
                                End If


                                If gCurrentFinyear > 2022 Then
                                    ' For 27Q with FinY after 2022 and one of the listed section
                                    ' codes, the amount in TxtPaymentAmtA sets the band. Above
                                    ' 100000000 gives 12 percent, above 10000000 gives 7 percent,
                                    ' and anything lower gives no surcharge. For example, 20000000
                                    ' on a base of 1000 gives 70.
                                    If FinY > 2022 And formcode = "27Q" And (Me.cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or Me.cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or Me.cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or Me.cmbOtherSectionCode.Text = "194NFT") Then
                                        If Val(Me.TxtPaymentAmtA.Text) > Val(100000000) Then
                                            OtherSC = Val(txt) * 0.12
                                        Else
                                            If Val(Me.TxtPaymentAmtA.Text) > Val(10000000) Then
                                                OtherSC = Val(txt) * 0.07
                                            End If

                                        End If
                                    Else
                                        ' Other cases use TxtPaymentAmt with the same two bands.
                                        ' The exception is that from 2024 type 6 gets no surcharge
                                        ' in the lower band, while type 6 above 100000000 still
                                        ' gets 12 percent.
                                        If Val(Me.TxtPaymentAmt.Text) > Val(100000000) Then
                                            OtherSC = Val(txt) * 0.12

                                        Else
                                            If Val(Me.TxtPaymentAmt.Text) > Val(10000000) Then
                                                If gCurrentFinyear >= 2024 And Val(Me.CboDeDeducteeName.SelectedValue) = 6 Then
                                                    OtherSC = 0
                                                Else
                                                    OtherSC = Val(txt) * 0.07
                                                End If
                                            End If

                                        End If

                                        ' Residents get no surcharge in this path whatever the
                                        ' amount. This override follows only the TxtPaymentAmt
                                        ' bands, not the TxtPaymentAmtA bands above.
                                        If IsResident = True Then
                                            OtherSC = Val(txt) * 0
                                        End If

                                    End If
                                ElseIf gCurrentFinyear > 2016 Then
                                    ' From 2017 to 2022 both amount bands give the same result: 12
                                    ' percent when CheckBox2 is ticked, none otherwise. A base of
                                    ' 1000 with the tick gives 120.
                                    If Val(Me.TxtPaymentAmt.Text) > Val(10000000) Then
                                        If Me.CheckBox2.Checked = True Then
                                            OtherSC = Val(txt) * 0.12
                                        End If
                                    Else
                                        If Me.CheckBox2.Checked = True Then
                                            OtherSC = Val(txt) * 0.12
                                        End If
                                    End If

                                End If
                                ' The write-out is the same as in the other schemes: the actual
                                ' surcharge box takes OtherSC only when it still reads zero.
                                txtOtherRateSurchargeOth.Text = OtherSC
                                If CDbl(txtOtherRateSurchargeAct.Text) = 0 Then
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                End If
                                ' Cess again uses base plus surcharge. A surcharge of 120 on 1000
                                ' at 4 percent gives OtherEC 44.8000.
                                OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")
                                txtOtherRateECOth.Text = OtherEC
                                txtOtherRateSHECOth.Text = OtherSHEC
                                txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * EDUPerc
                                txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * SHCESSPerc
                                txtOtherRateSurchargeOth.Enabled = True
                                txtOtherRateSurchargeOth.ReadOnly = False
                                TxtSurPres.Enabled = True
                                TxtSurPres.ReadOnly = False
                                txtOtherRateECOth.Enabled = True
                                txtOtherRateECOth.ReadOnly = False
                                TxtECessPres.Enabled = True
                                TxtECessPres.ReadOnly = False
                                txtOtherRateSHECOth.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                TxtSHECPres.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                ' Before 2023, an unticked CheckBox2 clears and locks the
                                ' surcharge. From 2023 the surcharge comes from the payment bands,
                                ' so the boxes stay open whatever the tick.
                                If Me.CheckBox2.Checked = False And gCurrentFinyear < 2023 Then
                                    OtherSC = 0
                                    OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                    OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")


                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC

                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)
                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateECOth.Enabled = True
                                    txtOtherRateECOth.ReadOnly = False
                                    TxtECessPres.Enabled = True
                                    TxtECessPres.ReadOnly = False

                                    txtOtherRateSHECOth.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                    TxtSHECPres.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                End If
                                ' A CheckBox1 tick on 27EQ zeroes surcharge and cess after the
                                ' bands have been applied, so it outranks any payment amount.
                                If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                                    OtherSC = 0
                                    OtherEC = 0
                                    OtherSHEC = 0

                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC
                                End If


                            Else


                                ' Any deductee type not listed above gets no surcharge; cess is
                                ' charged on the base alone, and the surcharge boxes are locked at
                                ' 0.
                                OtherSC = 0
                                OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")


                                txtOtherRateECOth.Text = OtherEC
                                txtOtherRateSHECOth.Text = OtherSHEC

                                txtOtherRateSurchargeOth.Text = Val(0)
                                TxtSurPres.Text = Val(0)
                                txtOtherRateSurchargeOth.Enabled = False
                                txtOtherRateSurchargeOth.ReadOnly = True
                                TxtSurPres.Enabled = False
                                TxtSurPres.ReadOnly = True

                                txtOtherRateECOth.Enabled = True
                                txtOtherRateECOth.ReadOnly = False
                                TxtECessPres.Enabled = True
                                TxtECessPres.ReadOnly = False

                                txtOtherRateSHECOth.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                TxtSHECPres.Enabled = True
                                TxtSHECPres.ReadOnly = False
                            End If
                        ElseIf gCurrentFinyear >= 2015 And gCurrentFormCode = "27Q" Then

                            ' The same 5 and 2 percent tick scheme applies to these types as under
                            ' the current rules, with CheckBox2 winning when both are ticked.
                            If (Val(Me.CboDeDeducteeName.SelectedValue) = 7 Or Val(Me.CboDeDeducteeName.SelectedValue) = 9 Or Val(Me.CboDeDeducteeName.SelectedValue) = 10 Or Val(Me.CboDeDeducteeName.SelectedValue) = 11 Or Val(Me.CboDeDeducteeName.SelectedValue) = 3 Or Val(Me.CboDeDeducteeName.SelectedValue) = 4) Then
                                OtherSC = 0
                                If Me.CheckBox3.Checked = True Then
                                    OtherSC = Val(txt) * 0.05
                                End If
                                If Me.CheckBox2.Checked = True Then
                                    OtherSC = Val(txt) * 0.02
                                End If
                                txtOtherRateSurchargeOth.Text = OtherSC
                                If CDbl(txtOtherRateSurchargeAct.Text) = 0 Then
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                End If
                                OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")
                                txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * EDUPerc
                                txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * SHCESSPerc

                                txtOtherRateECOth.Text = OtherEC
                                txtOtherRateSHECOth.Text = OtherSHEC
                                txtOtherRateSurchargeOth.Enabled = True
                                txtOtherRateSurchargeOth.ReadOnly = False
                                TxtSurPres.Enabled = True
                                TxtSurPres.ReadOnly = False
                                txtOtherRateECOth.Enabled = True
                                txtOtherRateECOth.ReadOnly = False
                                TxtECessPres.Enabled = True
                                TxtECessPres.ReadOnly = False
                                txtOtherRateSHECOth.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                TxtSHECPres.Enabled = True
                                TxtSHECPres.ReadOnly = False

                                If Me.CheckBox3.Checked = False And Me.CheckBox2.Checked = False Then
                                    OtherSC = 0
                                    OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                    OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")


                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC

                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)
                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateECOth.Enabled = True
                                    txtOtherRateECOth.ReadOnly = False
                                    TxtECessPres.Enabled = True
                                    TxtECessPres.ReadOnly = False

                                    txtOtherRateSHECOth.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                    TxtSHECPres.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                End If
                            ElseIf Val(Me.CboDeDeducteeName.SelectedValue) = 0 Or Val(Me.CboDeDeducteeName.SelectedValue) = 6 Or Val(Me.CboDeDeducteeName.SelectedValue) = 8 Or Val(Me.CboDeDeducteeName.SelectedValue) = 12 Or Val(Me.CboDeDeducteeName.SelectedValue) = 13 Or Val(Me.CboDeDeducteeName.SelectedValue) = 14 Then
                                OtherSC = 0
                                ' A single tick, CheckBox2, selects the rate, and the rate depends
                                ' on year: 15 percent from 2016, 12 percent in 2015, 10 percent
                                ' otherwise. A base of 1000 in 2016 gives 150.
                                If gCurrentFinyear >= 2016 Then
                                    If Me.CheckBox2.Checked = True Then
                                        OtherSC = Val(txt) * 0.15
                                    End If
                                ElseIf gCurrentFinyear >= 2015 Then
                                    If Me.CheckBox2.Checked = True Then
                                        OtherSC = Val(txt) * 0.12
                                    End If
                                Else
                                    If Me.CheckBox2.Checked = True Then
                                        OtherSC = Val(txt) * 0.1
                                    End If

                                End If


                                txtOtherRateSurchargeOth.Text = OtherSC
                                ' Here too, a non-zero hand-entered actual surcharge is kept and
                                ' used for the actual cess.
                                If CDbl(txtOtherRateSurchargeAct.Text) = 0 Then
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                End If
                                OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")
                                txtOtherRateECOth.Text = OtherEC
                                txtOtherRateSHECOth.Text = OtherSHEC
                                txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * EDUPerc
                                txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * SHCESSPerc
                                txtOtherRateSurchargeOth.Enabled = True
                                txtOtherRateSurchargeOth.ReadOnly = False
                                TxtSurPres.Enabled = True
                                TxtSurPres.ReadOnly = False
                                txtOtherRateECOth.Enabled = True
                                txtOtherRateECOth.ReadOnly = False
                                TxtECessPres.Enabled = True
                                TxtECessPres.ReadOnly = False
                                txtOtherRateSHECOth.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                TxtSHECPres.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                ' An unticked CheckBox2 clears and locks the surcharge pair and
                                ' recomputes cess on the base alone.
                                If Me.CheckBox2.Checked = False Then
                                    OtherSC = 0
                                    OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                    OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")


                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC

                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)
                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateECOth.Enabled = True
                                    txtOtherRateECOth.ReadOnly = False
                                    TxtECessPres.Enabled = True
                                    TxtECessPres.ReadOnly = False

                                    txtOtherRateSHECOth.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                    TxtSHECPres.Enabled = True
                                    TxtSHECPres.ReadOnly = False


                                End If
                            Else


                                ' Types not listed get no surcharge, and the surcharge boxes are
                                ' locked at 0.
                                OtherSC = 0
                                OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")


                                txtOtherRateECOth.Text = OtherEC
                                txtOtherRateSHECOth.Text = OtherSHEC

                                txtOtherRateSurchargeOth.Text = Val(0)
                                TxtSurPres.Text = Val(0)
                                txtOtherRateSurchargeOth.Enabled = False
                                txtOtherRateSurchargeOth.ReadOnly = True
                                TxtSurPres.Enabled = False
                                TxtSurPres.ReadOnly = True

                                txtOtherRateECOth.Enabled = True
                                txtOtherRateECOth.ReadOnly = False
                                TxtECessPres.Enabled = True
                                TxtECessPres.ReadOnly = False

                                txtOtherRateSHECOth.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                TxtSHECPres.Enabled = True
                                TxtSHECPres.ReadOnly = False
                            End If

                        Else

                            ' These are the oldest rules, for every case the two tests above did
                            ' not take. Types 3 and 4 are not in this list, so they fall to the
                            ' no-surcharge branch here.
                            If (Val(Me.CboDeDeducteeName.SelectedValue) = 7 Or Val(Me.CboDeDeducteeName.SelectedValue) = 9 Or Val(Me.CboDeDeducteeName.SelectedValue) = 10 Or Val(Me.CboDeDeducteeName.SelectedValue) = 11) Then
                                OtherSC = 0
                                If Me.CheckBox3.Checked = True Then
                                    OtherSC = Val(txt) * 0.05
                                End If
                                If Me.CheckBox2.Checked = True Then
                                    OtherSC = Val(txt) * 0.02
                                End If
                                txtOtherRateSurchargeOth.Text = OtherSC
                                If CDbl(txtOtherRateSurchargeAct.Text) = 0 Then
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                End If
                                OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")
                                txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * EDUPerc
                                txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * SHCESSPerc

                                txtOtherRateECOth.Text = OtherEC
                                txtOtherRateSHECOth.Text = OtherSHEC

                                txtOtherRateSurchargeOth.Enabled = True
                                txtOtherRateSurchargeOth.ReadOnly = False
                                TxtSurPres.Enabled = True
                                TxtSurPres.ReadOnly = False
                                txtOtherRateECOth.Enabled = True
                                txtOtherRateECOth.ReadOnly = False
                                TxtECessPres.Enabled = True
                                TxtECessPres.ReadOnly = False

                                txtOtherRateSHECOth.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                TxtSHECPres.Enabled = True
                                TxtSHECPres.ReadOnly = False

                                If Me.CheckBox3.Checked = False And Me.CheckBox2.Checked = False Then
                                    OtherSC = 0
                                    OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                    OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")


                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC

                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)
                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateECOth.Enabled = True
                                    txtOtherRateECOth.ReadOnly = False
                                    TxtECessPres.Enabled = True
                                    TxtECessPres.ReadOnly = False

                                    txtOtherRateSHECOth.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                    TxtSHECPres.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                End If
                            ElseIf Val(Me.CboDeDeducteeName.SelectedValue) = 0 Or Val(Me.CboDeDeducteeName.SelectedValue) = 8 Or Val(Me.CboDeDeducteeName.SelectedValue) = 12 Or Val(Me.CboDeDeducteeName.SelectedValue) = 13 Then
                                OtherSC = 0
                                ' Here a CheckBox1 tick clears CheckBox2 for any form code, so
                                ' CheckBox1 and a surcharge never combine in this branch.
                                If CheckBox1.Checked = True Then
                                    CheckBox2.Checked = False
                                End If

                                If gCurrentFinyear >= 2016 Then
                                    If Me.CheckBox2.Checked = True Then
                                        OtherSC = Val(txt) * 0.15
                                    End If

                                ElseIf gCurrentFinyear >= 2015 Then
                                    If Me.CheckBox2.Checked = True Then
                                        OtherSC = Val(txt) * 0.12
                                    End If

                                Else
                                    If Me.CheckBox2.Checked = True Then
                                        OtherSC = Val(txt) * 0.1
                                    End If
                                End If
                                ' For 27EQ with section code K, the other TDS rate is copied from
                                ' the actual TDS rate before the surcharge is written.
                                If formcode = "27EQ" And Me.cmbOtherSectionCode.Text = "K" Then
                                    txtOtherRateTDSOth.Text = Val(txtOtherRateTDSAct.Text)
                                End If


                                txtOtherRateSurchargeOth.Text = OtherSC
                                If CDbl(txtOtherRateSurchargeAct.Text) = 0 Then
                                    txtOtherRateSurchargeAct.Text = OtherSC
                                End If

                                ' The cess here uses the year-based percentages set at the top,
                                ' possibly already cleared by the resident or PAN checks.
                                OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")
                                txtOtherRateECOth.Text = OtherEC
                                txtOtherRateSHECOth.Text = OtherSHEC
                                txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * EDUPerc
                                txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * SHCESSPerc
                                txtOtherRateSurchargeOth.Enabled = True
                                txtOtherRateSurchargeOth.ReadOnly = False
                                TxtSurPres.Enabled = True
                                TxtSurPres.ReadOnly = False
                                txtOtherRateECOth.Enabled = True
                                txtOtherRateECOth.ReadOnly = False
                                TxtECessPres.Enabled = True
                                TxtECessPres.ReadOnly = False
                                txtOtherRateSHECOth.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                TxtSHECPres.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                If Me.CheckBox2.Checked = False Then
                                    OtherSC = 0
                                    OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                    OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")


                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC

                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)
                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateECOth.Enabled = True
                                    txtOtherRateECOth.ReadOnly = False
                                    TxtECessPres.Enabled = True
                                    TxtECessPres.ReadOnly = False

                                    txtOtherRateSHECOth.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                    TxtSHECPres.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                End If
                                ' A CheckBox1 tick zeroes surcharge and cess for any form code in
                                ' this branch, after the rate and cess have been worked out.
                                If CheckBox1.Checked = True Then
                                    OtherSC = 0
                                    OtherEC = 0
                                    OtherSHEC = 0

                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC
                                End If
                            Else


                                ' Types not listed get no surcharge; cess is charged on the base
                                ' alone.
                                OtherSC = 0
                                OtherEC = Format(((Val(txt) + OtherSC) * EDUPerc), "0.0000")
                                OtherSHEC = Format(((Val(txt) + OtherSC) * SHCESSPerc), "0.0000")


                                txtOtherRateECOth.Text = OtherEC
                                txtOtherRateSHECOth.Text = OtherSHEC

                                txtOtherRateSurchargeOth.Text = Val(0)
                                TxtSurPres.Text = Val(0)
                                txtOtherRateSurchargeOth.Enabled = False
                                txtOtherRateSurchargeOth.ReadOnly = True
                                TxtSurPres.Enabled = False
                                TxtSurPres.ReadOnly = True

                                txtOtherRateECOth.Enabled = True
                                txtOtherRateECOth.ReadOnly = False
                                TxtECessPres.Enabled = True
                                TxtECessPres.ReadOnly = False

                                txtOtherRateSHECOth.Enabled = True
                                TxtSHECPres.ReadOnly = False
                                TxtSHECPres.Enabled = True
                                TxtSHECPres.ReadOnly = False
                            End If
                        End If

                        ' This runs after the deductee-type schemes, so it overrides them: from
                        ' 2023, 27Q entries with section 196D(1A) carry no surcharge or cess, and
                        ' the other boxes show 0.
                        If gCurrentFinyear >= 2023 And gCurrentFormCode = "27Q" And Me.cmbOtherSectionCode.Text = "196D(1A)" Then
                            EDUPerc = 0
                            SHCESSPerc = 0
                            OtherSC = 0
                            OtherEC = 0
                            OtherSHEC = 0
                            txtOtherRateECOth.Text = 0
                            txtOtherRateSHECOth.Text = 0
                            txtOtherRateSurchargeOth.Text = 0
                            TxtSurPres.Text = 0
                        End If

                    ' 24Q takes no surcharge. Cess is applied to the base without rounding, and
                    ' only the closing lines show it, in the actual boxes; the other boxes are
                    ' left untouched.
                    Case "24Q"
                        OtherSC = 0
                        OtherEC = (Val(txt) + OtherSC) * EDUPerc
                        OtherSHEC = (Val(txt) + OtherSC) * SHCESSPerc

                    ' Any other form code carries no surcharge or cess.
                    Case Else
                        OtherSC = 0
                        OtherEC = 0
                        OtherSHEC = 0
                End Select
            End Select
            ' This runs after every branch, so the actual boxes end up holding the computed
            ' OtherSC, OtherEC and OtherSHEC, replacing what the branches wrote there from
            ' txtOtherRateTDSAct and any hand-entered surcharge. The other surcharge box is
            ' rewritten as well.
            txtOtherRateSurchargeAct.Text = OtherSC
            txtOtherRateSurchargeOth.Text = OtherSC
            txtOtherRateECAct.Text = OtherEC
            txtOtherRateSHECAct.Text = OtherSHEC
        Catch ex As Exception

        End Try

    End Sub

End Class

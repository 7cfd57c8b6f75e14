' Computes the surcharge and the education cess figures that go with a deduction rate on this
' form, writes them into the rate text boxes and sets which of those boxes the user may edit. The
' method first picks the cess rates from gCurrentFinyear and lowers them to zero for some
' residency, PAN and permanent-establishment cases. It then chooses a surcharge through nested
' tests on the form code, the year, the selected deductee type and the bracket check boxes. Each
' branch leaves its result in the shared members OtherSC, OtherEC and OtherSHEC, and a closing
' block copies them into the actual and other fields, so the last value given to those members
' decides what the form shows. Option Compare Text makes every string test here ignore letter
' case, including Select Case on form codes. Two year values (FinY and gCurrentFinyear) and two
' form codes (formcode and gCurrentFormCode) are read side by side, so a mismatch between them
' changes which table runs.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits RadForm

    ''' <summary>
    ''' Works out the surcharge into OtherSC and the two cess figures into OtherEC and OtherSHEC for
    ''' the rate txt, then writes them to the Oth and Act rate fields. Surcharge is txt times the
    ''' bracket rate, and both cesses are charged on txt plus surcharge. sendername is passed on
    ''' only to Check194N2021CheckBoxes.
    ''' </summary>
    Public Sub CalcSurECSHEC(ByVal txt As Double, Optional ByVal sendername As String = "")
        Try
            If txt = Val("") Then
                txt = 0
            End If
        Catch ex As Exception
        End Try
        ' ecval and shecval are the cess rates applied to txt plus surcharge. The rules below can
        ' only set them to zero.
        Dim ecval As Double
        ecval = 0
        Dim shecval As Double
        shecval = 0

        ' After 2017 the cess is a single 4% with no SHEC; up to 2017 it is 2% EC plus 1% SHEC.
        ' Example: a base of 10 plus a surcharge of 1 gives EC 0.44 after 2017, and EC 0.22 with
        ' SHEC 0.11 before.
        If gCurrentFinyear > 2017 Then
            ' gCurrentFinyear is compared as a plain number, so 2018 and every later year take
            ' this branch. Example: txt = 30 with no surcharge gives EC 30 × 0.04 = 1.2.
            ecval = 0.04
            ' With SHEC at zero, every SHEC figure computed below comes out as 0 for these years,
            ' whatever the surcharge.
            shecval = 0.0
        Else
            ' Example for these years: txt = 10 with no surcharge gives EC 10 × 0.02 = 0.2 and
            ' SHEC 10 × 0.01 = 0.1.
            ecval = 0.02
            shecval = 0.01
        End If
        ' A resident on 27EQ carries no cess. The surcharge panel is hidden, and all four bracket
        ' boxes are cleared and disabled before any rate branch reads them. This method never
        ' shows the panel or re-enables the boxes again.
        If (gCurrentFormCode = "27EQ") And IsResident = True Then
            ' Only the two cess rates change here. The surcharge is still chosen later by
            ' whichever table runs, and that table finds the bracket boxes unticked unless
            ' something in between ticks them again.
            ecval = 0.0
            shecval = 0.0
            PnlSurch201327Q.Visible = False


            ' CheckBox1 is not cleared or disabled here, so the 27EQ tests on it later in the
            ' method still see the user's tick.
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            CheckBox2.Enabled = False
            CheckBox3.Enabled = False
            CheckBox4.Enabled = False
            CheckBox5.Enabled = False
        End If

        ' This test is separate from the resident test above, so both can apply to one entry.
        ' Either one can only lower the cess rates to zero, never raise them. Under Option Compare
        ' Text the PAN markers match in any letter case.
        If (gCurrentFormCode = "27EQ") And (CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANINVALID" Or CboDeducteePAN.Text = "PANAPPLIED") Then
            ' These two section codes keep their cess even in this PAN case.
            If (cmbOtherSectionCode.Text <> "394(1)-8.D(a)") And (cmbOtherSectionCode.Text <> "394(1)-7.D(a)") Then
                ' From 2025 the cess is dropped only when the selected deductee's row in dttempDed
                ' has PermanentEstablishment "N". An empty table or a missing row leaves the
                ' year's cess in place. Before 2025 it is dropped outright.
                If gCurrentFinyear >= 2025 Then
                    If dttempDed.Rows.Count > 0 Then
                        ' Only the first row matching the DeducteeID is consulted.
                        Dim rows = dttempDed.Select("[DeducteeID]='" & Me.CboDeducteeCode.SelectedValue & "'")
                        ' rows is the array returned by DataTable.Select, so Count is the number
                        ' of matching rows; zero matches leaves the cess rates as the year set
                        ' them.
                        If rows.Count > 0 Then
                            ' Under Option Compare Text a lower-case "n" also matches. Any other
                            ' value keeps the year's cess rates.
                            If rows(0)("PermanentEstablishment").ToString() = "N" Then
                                ecval = 0.0
                                shecval = 0.0
                            End If
                        End If
                    End If
                Else
                    ecval = 0.0
                    shecval = 0.0
                End If

            End If
        End If

        ' Any exception inside ends the method with no message. Fields already written keep their
        ' new values, and the tail writes are skipped.
        Try
            ' A blank text cannot be converted to a number, so without this seed the later tests
            ' of this field against 0 would throw and end the method through the Catch below,
            ' before the tail writes run.
            If Trim(txtOtherRateSurchargeAct.Text) = "" Then txtOtherRateSurchargeAct.Text = 0
            ' Years before 2013 fall into the empty Case Else, so only the tail runs and writes
            ' whatever OtherSC, OtherEC and OtherSHEC already hold.
            Select Case FinY
                ' FinY decides whether any table runs at all, while the rate tests inside read
                ' gCurrentFinyear. A record whose FinY is 2013 or later can therefore still meet
                ' an older gCurrentFinyear table, and the reverse also holds.
                Case Is >= 2013
                    ' The branch is chosen on formcode, while the tests inside use
                    ' gCurrentFormCode; these are separate values.
                    Select Case formcode
                        ' Select Case on strings follows Option Compare Text, so formcode values
                        ' such as "27q" also land here.
                        Case "27Q", "27EQ"

                            ' After 2016, both 27Q and 27EQ use this table; otherwise the older
                            ' tables below apply.
                            If gCurrentFinyear > 2016 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                                ' Val turns the selected value into a number, so types are matched
                                ' as numbers, and Select Case stops at the first Case that lists
                                ' the value.
                                Select Case Val(CboDeDeducteeName.SelectedValue)
                                    ' These types pay 5% with CheckBox3 or 2% with CheckBox2.
                                    ' CheckBox2 is tested last, so it wins when both are ticked.
                                    ' Example: txt = 40 with CheckBox3 gives OtherSC = 2, and
                                    ' after 2017 OtherEC = 42 × 0.04 = 1.68.
                                    Case 7, 9, 10, 11, 3, 4
                                        ' OtherSC is a member that keeps its value between calls.
                                        ' It is reset here so that a surcharge from an earlier
                                        ' call cannot survive when neither box is ticked.
                                        OtherSC = 0
                                        If CheckBox3.Checked = True Then
                                            OtherSC = Val(txt) * 0.05
                                        End If
                                        If CheckBox2.Checked = True Then
                                            OtherSC = Val(txt) * 0.02
                                        End If



                                        ' The Double is turned into text on assignment, so a
                                        ' surcharge of 2 shows as "2" in the other surcharge
                                        ' field.
                                        txtOtherRateSurchargeOth.Text = OtherSC
                                        ' The actual surcharge is seeded only while it reads 0, so
                                        ' the actual EC and SHEC just below use a nonzero figure
                                        ' already there. The tail of the method overwrites it with
                                        ' OtherSC in any case.
                                        If txtOtherRateSurchargeAct.Text = 0 Then
                                            txtOtherRateSurchargeAct.Text = OtherSC
                                        End If

                                        ' Format rounds to four decimals, so (10 + 1) × 0.04 gives
                                        ' "0.4400". The actual figures just below are not rounded.
                                        OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
                                        ' The actual cess is built from the actual TDS rate plus
                                        ' the actual surcharge, not from txt. The tail of the
                                        ' method later replaces it with OtherEC and OtherSHEC.
                                        txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * ecval
                                        txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * shecval
                                        ' The other cess fields receive the figures rounded to
                                        ' four decimals. The tail of the method leaves these two
                                        ' fields as they are written here.
                                        txtOtherRateECOth.Text = OtherEC
                                        txtOtherRateSHECOth.Text = OtherSHEC
                                        ' Surcharge and cess fields are unlocked for editing. The
                                        ' no-bracket block below locks the surcharge ones again.
                                        txtOtherRateSurchargeOth.Enabled = True
                                        txtOtherRateSurchargeOth.ReadOnly = False
                                        TxtSurPres.Enabled = True
                                        TxtSurPres.ReadOnly = False
                                        txtOtherRateECOth.Enabled = True
                                        txtOtherRateECOth.ReadOnly = False
                                        ' TxtSurPres, TxtECessPres and TxtSHECPres only have their
                                        ' editing state set in this method. Of the three, only
                                        ' TxtSurPres ever has text written, and that text is
                                        ' always zero.
                                        TxtECessPres.Enabled = True
                                        TxtECessPres.ReadOnly = False
                                        txtOtherRateSHECOth.Enabled = True
                                        TxtSHECPres.ReadOnly = False
                                        TxtSHECPres.Enabled = True
                                        TxtSHECPres.ReadOnly = False
                                        ' With no bracket ticked the surcharge is forced to 0 and
                                        ' its fields are locked, while both cess fields stay
                                        ' editable. Cess is then charged on txt alone.
                                        If CheckBox3.Checked = False And CheckBox2.Checked = False Then
                                            ' Example: txt = 10 after 2017 with no box ticked
                                            ' gives OtherEC = 10 × 0.04 = 0.4000 and OtherSHEC =
                                            ' 0.0000, the same figures as a bracket rate of zero.
                                            OtherSC = 0
                                            OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
                                            txtOtherRateECOth.Text = OtherEC
                                            txtOtherRateSHECOth.Text = OtherSHEC
                                            ' Val(0) is the number zero, so both surcharge boxes
                                            ' show "0". The tail then writes OtherSC, which is
                                            ' also 0 here, to the other surcharge field.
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

                                    Case 0, 5, 8, 12, 13, 14, 15, 16, 17, 18 'for empty 1st element Indi/HUF, COMPANY Name, LLP, Name

                                        ' The reset again keeps an earlier call's surcharge from
                                        ' leaking into a call where no bracket box is ticked.
                                        OtherSC = 0
                                        ' CheckBox1 on 27EQ clears the 10% and 15% boxes before
                                        ' they are read. CheckBox4 and CheckBox5 are left as they
                                        ' are.
                                        If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                                            CheckBox2.Checked = False
                                            CheckBox3.Checked = False
                                        End If

                                        ' Called after the 27EQ clearing above and before the
                                        ' boxes are read, so any change it makes to the ticks
                                        ' decides the rate below.
                                        Check194N2021CheckBoxes(sendername)
                                        ' Each ticked box overwrites OtherSC, so with several
                                        ' ticked the last test wins. The order of precedence is
                                        ' CheckBox5 (37%), then CheckBox4 (25%), then CheckBox2
                                        ' (10%), then CheckBox3 (15%). Example: txt = 20 with
                                        ' CheckBox2 gives OtherSC = 2, and after 2017 OtherEC =
                                        ' (20 + 2) × 0.04 = 0.88.
                                        If CheckBox3.Checked = True Then
                                            OtherSC = Val(txt) * 0.15
                                        End If

                                        If CheckBox2.Checked = True Then
                                            OtherSC = Val(txt) * 0.1
                                        End If
                                        If CheckBox4.Checked = True Then
                                            OtherSC = Val(txt) * 0.25
                                        End If
                                        If CheckBox5.Checked = True Then
                                            ' Example: txt = 20 with CheckBox5 alone gives OtherSC
                                            ' = 7.4, and after 2017 OtherEC = (20 + 7.4) × 0.04 =
                                            ' 1.0960 after rounding.
                                            OtherSC = Val(txt) * 0.37
                                        End If
                                        ' Value 13 reaches this branch because Select Case takes
                                        ' the first matching Case. From 2023 its CheckBox2 and
                                        ' CheckBox3 brackets become 7% and 12%. These checks come
                                        ' after the CheckBox4 and CheckBox5 tests, so a ticked
                                        ' CheckBox2 or CheckBox3 overrides the 25% or 37% rate for
                                        ' this type.
                                        If Val(CboDeDeducteeName.SelectedValue) = 13 And gCurrentFinyear >= 2023 Then
                                            If CheckBox2.Checked = True Then
                                                ' Example: type 13 from 2023 with txt = 20 and
                                                ' CheckBox2 gives OtherSC = 1.4 in place of 2, and
                                                ' after 2017 OtherEC = 21.4 × 0.04 = 0.8560.
                                                OtherSC = Val(txt) * 0.07
                                            End If

                                            If CheckBox3.Checked = True Then
                                                OtherSC = Val(txt) * 0.12
                                            End If
                                        End If
                                        ' The other surcharge field shows OtherSC as it stands
                                        ' here; the CheckBox1 override further down does not
                                        ' rewrite this field, but the tail of the method does.
                                        txtOtherRateSurchargeOth.Text = OtherSC
                                        If txtOtherRateSurchargeAct.Text = 0 Then
                                            txtOtherRateSurchargeAct.Text = OtherSC
                                        End If


                                        OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")

                                        ' Example: an actual TDS rate of 20 with an actual
                                        ' surcharge of 2 gives an actual EC of 22 × 0.04 = 0.88
                                        ' after 2017. The figure is not rounded and is replaced at
                                        ' the tail.
                                        txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * ecval
                                        txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * shecval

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

                                        ' All four boxes must be clear for the lock. With only
                                        ' CheckBox4 or CheckBox5 ticked, the surcharge fields stay
                                        ' editable with the 25% or 37% figure.
                                        If CheckBox3.Checked = False And CheckBox2.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
                                            ' Here OtherSC was already 0, because no bracket test
                                            ' above fired, so the cess recomputed below equals the
                                            ' cess computed before.
                                            OtherSC = 0
                                            OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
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

                                        ' Placed after the rate and lock blocks, so a ticked
                                        ' CheckBox1 on 27EQ always ends with zero cess. OtherSC =
                                        ' 0 also reaches both surcharge fields through the tail of
                                        ' the method.
                                        If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                                            ' Unlike the zero-and-lock block, this override leaves
                                            ' the surcharge fields editable and does not write
                                            ' TxtSurPres.
                                            OtherSC = 0
                                            OtherEC = 0
                                            OtherSHEC = 0
                                            txtOtherRateECOth.Text = OtherEC
                                            txtOtherRateSHECOth.Text = OtherSHEC
                                        End If
                                    Case 13, 6 '195-HUF
                                        ' Reset for the same reason as in the groups above. On
                                        ' paths where no amount limit is passed and no box is
                                        ' ticked, the surcharge stays 0.
                                        OtherSC = 0
                                        ' From 2023 the cleared boxes no longer affect the rate,
                                        ' because the amount test below does not read them. Before
                                        ' 2023 a cleared CheckBox2 leads to the zero-and-lock
                                        ' block further down.
                                        If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                                            CheckBox2.Checked = False
                                            CheckBox3.Checked = False
                                        End If

                                        ' From 2023 the bracket comes from the payment amount, and
                                        ' the checkboxes play no part.
                                        If gCurrentFinyear > 2022 Then
                                            ' For these section codes on 27Q the amount tested is
                                            ' TxtPaymentAmtA; every other case uses TxtPaymentAmt.
                                            ' Above 100,000,000 the rate is 12%, and above
                                            ' 10,000,000 it is 7%. Both limits are strict, so a
                                            ' payment of exactly 10,000,000 gets no surcharge.
                                            If FinY > 2022 And formcode = "27Q" And (cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT") Then
                                                ' Val reads digits only up to the first character it
                                                ' cannot parse, so an amount typed with grouping
                                                ' commas reads as its first digit group and falls
                                                ' below both limits. Example: an amount of 150000000
                                                ' with txt = 20 gives OtherSC = 2.4, and OtherEC =
                                                ' 22.4 × 0.04 = 0.8960.
                                                If Val(TxtPaymentAmtA.Text) > Val(100000000) Then
                                                    OtherSC = Val(txt) * 0.12
                                                ElseIf Val(TxtPaymentAmtA.Text) > Val(10000000) Then
                                                    OtherSC = Val(txt) * 0.07
                                                End If
                                            Else
                                                ' This arm covers 27EQ, any other section code, and
                                                ' 27Q when FinY is 2022 or earlier while
                                                ' gCurrentFinyear is later.
                                                If Val(TxtPaymentAmt.Text) > Val(100000000) Then
                                                    OtherSC = Val(txt) * 0.12
                                                ElseIf Val(TxtPaymentAmt.Text) > Val(10000000) Then
                                                    ' From 2024, value 6 gets no surcharge in the middle
                                                    ' band. Above 100,000,000 it still gets 12%.
                                                    If gCurrentFinyear >= 2024 And Val(CboDeDeducteeName.SelectedValue) = 6 Then
                                                        ' Example: type 6 in 2024 with a payment of 50000000
                                                        ' gets OtherSC = 0, while a payment of 200000000
                                                        ' still gets 12% of txt.
                                                        OtherSC = 0
                                                    Else
                                                        OtherSC = Val(txt) * 0.07
                                                    End If
                                                End If

                                                ' Residents get zero surcharge on this path whatever
                                                ' the amount. The TxtPaymentAmtA path above has no
                                                ' residency test.
                                                If IsResident = True Then
                                                    ' The residency test comes after the amount
                                                    ' brackets, so it replaces whatever rate they chose,
                                                    ' and the cess is then charged on txt alone.
                                                    OtherSC = Val(txt) * 0
                                                End If

                                            End If
                                        ElseIf gCurrentFinyear > 2016 Then
                                            ' Both arms apply 12% when CheckBox2 is ticked, so in
                                            ' these years the payment amount does not change the
                                            ' figure. Example: txt = 20 with CheckBox2 gives
                                            ' OtherSC = 2.4.
                                            If Val(TxtPaymentAmt.Text) > Val(10000000) Then
                                                If CheckBox2.Checked = True Then
                                                    OtherSC = Val(txt) * 0.12
                                                End If
                                            Else
                                                If CheckBox2.Checked = True Then
                                                    OtherSC = Val(txt) * 0.12
                                                End If
                                            End If
                                        End If
                                        ' The other surcharge field is written before the pre-2023
                                        ' zero-and-lock block, which then overwrites it with 0
                                        ' when CheckBox2 is clear.
                                        txtOtherRateSurchargeOth.Text = OtherSC
                                        If txtOtherRateSurchargeAct.Text = 0 Then
                                            txtOtherRateSurchargeAct.Text = OtherSC
                                        End If

                                        OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
                                        txtOtherRateECOth.Text = OtherEC
                                        txtOtherRateSHECOth.Text = OtherSHEC

                                        ' As in the other groups, the actual cess is built from
                                        ' the actual TDS rate and surcharge fields and is replaced
                                        ' by OtherEC and OtherSHEC at the tail.
                                        txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * ecval
                                        txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * shecval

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

                                        ' Only before 2023 does an unticked CheckBox2 zero and
                                        ' lock the surcharge. From 2023 the amount-based rate
                                        ' above stands and the fields stay editable.
                                        If CheckBox2.Checked = False And gCurrentFinyear < 2023 Then
                                            ' Because the amount tests above only run from 2023, a
                                            ' year before 2023 with CheckBox2 clear always ends
                                            ' here with no surcharge.
                                            OtherSC = 0
                                            OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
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

                                        ' Placed after the amount-based rate and the lock block,
                                        ' so on 27EQ a ticked CheckBox1 removes both surcharge and
                                        ' cess for this group as well.
                                        If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                                            OtherSC = 0
                                            OtherEC = 0
                                            OtherSHEC = 0
                                            txtOtherRateECOth.Text = OtherEC
                                            txtOtherRateSHECOth.Text = OtherSHEC
                                        End If

                                    ' Any deductee type not listed gets no surcharge. Cess is on
                                    ' txt alone and the surcharge fields are locked.
                                    Case Else
                                        ' Example: txt = 10 after 2017 gives OtherEC = 0.4000 and
                                        ' OtherSHEC = 0.0000, and the tail then writes 0 to both
                                        ' surcharge fields.
                                        OtherSC = 0
                                        OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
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
                                End Select
                            Else
                                ' Reached for years up to 2016, or when gCurrentFormCode is
                                ' neither 27Q nor 27EQ. This table covers only 27Q from 2015.
                                If gCurrentFinyear >= 2015 And gCurrentFormCode = "27Q" Then
                                    ' In these years gCurrentFinyear is 2015 or 2016, so the cess
                                    ' is the 2% EC plus 1% SHEC pair set at the top. Example: txt
                                    ' = 10 with CheckBox3 gives OtherSC = 0.5, OtherEC = 10.5 ×
                                    ' 0.02 = 0.2100 and OtherSHEC = 0.1050.
                                    Select Case Val(CboDeDeducteeName.SelectedValue)
                                        Case 7, 9, 10, 11, 3, 4
                                            ' The 5% and 2% tests follow the same order as the
                                            ' later table, so a ticked CheckBox2 again wins over
                                            ' CheckBox3.
                                            OtherSC = 0
                                            If CheckBox3.Checked = True Then
                                                OtherSC = Val(txt) * 0.05
                                            End If
                                            If CheckBox2.Checked = True Then
                                                OtherSC = Val(txt) * 0.02
                                            End If

                                            txtOtherRateSurchargeOth.Text = OtherSC
                                            If txtOtherRateSurchargeAct.Text = 0 Then
                                                txtOtherRateSurchargeAct.Text = OtherSC
                                            End If

                                            ' The figures are rounded to four decimals like the
                                            ' later table. A result such as 0.105 keeps all three
                                            ' decimals and shows as 0.1050.
                                            OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
                                            txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * ecval
                                            txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * shecval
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
                                            ' With neither box ticked the surcharge fields are
                                            ' zeroed and locked, while both cess fields stay
                                            ' editable and carry cess on txt alone.
                                            If CheckBox3.Checked = False And CheckBox2.Checked = False Then
                                                OtherSC = 0
                                                OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                                OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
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
                                        ' One bracket only: CheckBox2 gives 15% from 2016, 12% for
                                        ' 2015 and 10% for earlier years.
                                        Case 0, 6, 8, 12, 13, 14
                                            ' Unlike the later table for this group, there is no
                                            ' CheckBox3 bracket here and no CheckBox1 test, so
                                            ' only CheckBox2 can raise a surcharge.
                                            OtherSC = 0
                                            If gCurrentFinyear >= 2016 Then
                                                If CheckBox2.Checked = True Then
                                                    ' Example: 2016 with txt = 20 and CheckBox2 gives
                                                    ' OtherSC = 3, OtherEC = 23 × 0.02 = 0.4600 and
                                                    ' OtherSHEC = 0.2300.
                                                    OtherSC = Val(txt) * 0.15
                                                End If
                                            Else
                                                If gCurrentFinyear >= 2015 Then
                                                    If CheckBox2.Checked = True Then
                                                        OtherSC = Val(txt) * 0.12
                                                    End If
                                                Else
                                                    If CheckBox2.Checked = True Then
                                                        OtherSC = Val(txt) * 0.1
                                                    End If
                                                End If
                                            End If

                                            txtOtherRateSurchargeOth.Text = OtherSC
                                            If txtOtherRateSurchargeAct.Text = 0 Then
                                                txtOtherRateSurchargeAct.Text = OtherSC
                                            End If

                                            OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
                                            txtOtherRateECOth.Text = OtherEC
                                            txtOtherRateSHECOth.Text = OtherSHEC
                                            ' The actual cess figures use the actual TDS and
                                            ' surcharge fields with the same year rates, and the
                                            ' tail replaces them with OtherEC and OtherSHEC.
                                            txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * ecval
                                            txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * shecval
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

                                            ' A clear CheckBox2 is the only way to reach the lock
                                            ' in this group, since no other box changes the rate
                                            ' here.
                                            If CheckBox2.Checked = False Then
                                                OtherSC = 0
                                                OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                                OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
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

                                        Case Else
                                            ' Any type outside the two lists gets no surcharge;
                                            ' cess on txt alone is shown and the surcharge fields
                                            ' are locked.
                                            OtherSC = 0
                                            OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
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
                                    End Select
                                Else 'ABOVE CONDITION APPLICABLE FOR 2014-15
                                    ' Same 5% and 2% rules as the later table, but without types 3
                                    ' and 4. Here those fall to Case Else and get no surcharge.
                                    Select Case Val(CboDeDeducteeName.SelectedValue)
                                        ' This table is reached when gCurrentFinyear is before
                                        ' 2015, or when gCurrentFormCode is not 27Q while the year
                                        ' is 2016 or earlier, which includes 27EQ in those years.
                                        Case 7, 9, 10, 11
                                            OtherSC = 0
                                            If CheckBox3.Checked = True Then
                                                OtherSC = Val(txt) * 0.05
                                            End If
                                            If CheckBox2.Checked = True Then
                                                OtherSC = Val(txt) * 0.02
                                            End If

                                            txtOtherRateSurchargeOth.Text = OtherSC
                                            If txtOtherRateSurchargeAct.Text = 0 Then
                                                txtOtherRateSurchargeAct.Text = OtherSC
                                            End If

                                            ' Example: 2014 with txt = 30 and CheckBox2 gives
                                            ' OtherSC = 0.6, OtherEC = 30.6 × 0.02 = 0.6120 and
                                            ' OtherSHEC = 0.3060.
                                            OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
                                            txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * ecval
                                            txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * shecval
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
                                            ' The lock follows the same rule as the 2015 table:
                                            ' both brackets clear means zero surcharge and locked
                                            ' surcharge fields.
                                            If CheckBox3.Checked = False And CheckBox2.Checked = False Then
                                                OtherSC = 0
                                                OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                                OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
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

                                        Case 0, 8, 12, 13
                                            ' Reset before the year brackets, so with CheckBox2
                                            ' clear the surcharge stays 0 in every year branch
                                            ' below.
                                            OtherSC = 0

                                            ' In this table CheckBox1 clears CheckBox2 for any
                                            ' form code, and the block at the end zeroes cess for
                                            ' it likewise.
                                            If CheckBox1.Checked = True Then
                                                CheckBox2.Checked = False
                                            End If

                                            If gCurrentFinyear >= 2016 Then
                                                If CheckBox2.Checked = True Then
                                                    OtherSC = Val(txt) * 0.15
                                                End If
                                            Else
                                                If gCurrentFinyear >= 2015 Then
                                                    If CheckBox2.Checked = True Then
                                                        OtherSC = Val(txt) * 0.12
                                                    End If
                                                Else
                                                    If CheckBox2.Checked = True Then
                                                        ' Example: a year before 2015 with txt = 30 and
                                                        ' CheckBox2 gives OtherSC = 3, OtherEC = 33 × 0.02 =
                                                        ' 0.6600 and OtherSHEC = 0.3300.
                                                        OtherSC = Val(txt) * 0.1
                                                    End If
                                                End If
                                            End If
                                            ' For 27EQ with section "K", the other TDS rate is
                                            ' copied from the actual one.
                                            If formcode = "27EQ" And cmbOtherSectionCode.Text = "K" Then
                                                ' Val turns the actual rate text into a number, and
                                                ' the number is written back as text. This is the
                                                ' only place in the method that writes the other TDS
                                                ' rate.
                                                txtOtherRateTDSOth.Text = Val(txtOtherRateTDSAct.Text)
                                            End If

                                            ' Written after the optional TDS copy, so the
                                            ' surcharge shown here is unaffected by it; the
                                            ' surcharge depends on txt, not on the TDS fields.
                                            txtOtherRateSurchargeOth.Text = OtherSC
                                            If txtOtherRateSurchargeAct.Text = 0 Then
                                                txtOtherRateSurchargeAct.Text = OtherSC
                                            End If

                                            OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
                                            txtOtherRateECOth.Text = OtherEC
                                            txtOtherRateSHECOth.Text = OtherSHEC
                                            txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * ecval
                                            txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * shecval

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

                                            If CheckBox2.Checked = False Then
                                                OtherSC = 0
                                                OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                                OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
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

                                            ' Because CheckBox1 cleared CheckBox2 earlier in this
                                            ' group, the lock block has already zeroed the
                                            ' surcharge; this block then also zeroes the cess.
                                            If CheckBox1.Checked = True Then
                                                OtherSC = 0
                                                OtherEC = 0
                                                OtherSHEC = 0
                                                txtOtherRateECOth.Text = OtherEC
                                                txtOtherRateSHECOth.Text = OtherSHEC
                                            End If

                                        Case Else
                                            ' As in the other tables, an unlisted type gets no
                                            ' surcharge and its surcharge fields are locked.
                                            OtherSC = 0
                                            OtherEC = Format(((Val(txt) + OtherSC) * ecval), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * shecval), "0.0000")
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
                                    End Select

                                End If
                            End If

                            ' Runs after every deductee branch, so for section 196D(1A) on 27Q
                            ' from 2023 the surcharge and cess shown are zero whatever was
                            ' computed. The tail then writes the same zeros to the actual fields.
                            If gCurrentFinyear >= 2023 And gCurrentFormCode = "27Q" And cmbOtherSectionCode.Text = "196D(1A)" Then
                                ' Zeroing the members as well as the boxes matters, because the
                                ' tail copies OtherSC, OtherEC and OtherSHEC into the actual
                                ' fields.
                                ecval = 0.0
                                shecval = 0.0
                                OtherSC = 0
                                OtherEC = 0
                                OtherSHEC = 0
                                ' Literal zeros are written, so these boxes show "0" and not the
                                ' four-decimal form used elsewhere.
                                txtOtherRateECOth.Text = 0
                                txtOtherRateSHECOth.Text = 0
                                txtOtherRateSurchargeOth.Text = 0
                                TxtSurPres.Text = 0
                            End If

                        ' 24Q takes no surcharge. Cess is on txt alone, unrounded, and no field is
                        ' written until the tail. Example: txt = 10 after 2017 gives OtherEC =
                        ' 0.4.
                        Case "24Q"
                            OtherSC = 0
                            ' Example for a year up to 2017: txt = 10 gives OtherEC = 0.2 and
                            ' OtherSHEC = 0.1, written to the actual fields only at the tail.
                            OtherEC = (Val(txt) + OtherSC) * ecval
                            OtherSHEC = (Val(txt) + OtherSC) * shecval
                        ' Any other form code carries no surcharge or cess.
                        Case Else
                            ' The tail then writes 0 to both surcharge fields and to both actual
                            ' cess fields.
                            OtherSC = 0
                            OtherEC = 0
                            OtherSHEC = 0
                    End Select
                Case Else
            End Select
            ' This tail runs for every form and year, so it has the last word over the branches.
            ' The actual surcharge is set equal to the computed one. The actual EC and SHEC
            ' figures built from txtOtherRateTDSAct are replaced by OtherEC and OtherSHEC. The Oth
            ' cess fields are not rewritten here.
            txtOtherRateSurchargeAct.Text = OtherSC
            ' For the 27Q and 27EQ tables this overwrites whatever the seed and the bracket
            ' branches left in the actual surcharge field, so the actual and other surcharges
            ' always match after a run that reaches this point.
            txtOtherRateSurchargeOth.Text = OtherSC
            ' In the 27Q and 27EQ tables the value written here is OtherEC as rounded to four
            ' decimals; for 24Q it is the unrounded figure.
            txtOtherRateECAct.Text = OtherEC
            txtOtherRateSHECAct.Text = OtherSHEC

        Catch ex As Exception
        End Try


    End Sub

End Class

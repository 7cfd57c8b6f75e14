' Recomputes the surcharge and the two cess parts from the values on the form, and decides which
' of the related text boxes the user may edit. CalcSurECSHEC first picks the cess rates from the
' year, then goes through nested branches on FinY, formcode, the deductee type, the ticked
' checkboxes, the payment amount and the section code to fill OtherSC, OtherEC and OtherSHEC.
' Those three values are held outside the method, so they carry over between calls and are copied
' into the actual fields at the end. Option Compare Text makes every form code and section code
' comparison here ignore letter case.
Option Compare Text

Imports Telerik.WinControls

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Works out the surcharge and the two cess parts for the current form, year and deductee type,
    ''' writes them to the Oth and Act text boxes, and sets which of those fields can be edited.
    ''' Surcharge percentages apply to txt; cess applies to txt plus surcharge.
    ''' </summary>
    Sub CalcSurECSHEC(ByVal txt As Double)
        ' sec1 is the main cess rate and sec2 the second cess rate. Both are fractions, so 0.04
        ' means 4% of base plus surcharge.
        Dim sec1 As Double, sec2 As Double
        Try
            If txt = Val("") Then txt = 0
        Catch ex As Exception

        End Try

        sec1 = 0
        sec2 = 0
        ' From financial year 2018 on, a single 4% cess replaces the 2% and 1% pair. Example: base
        ' 10 plus surcharge 1 gives a cess of 0.44 from 2018, or 0.22 and 0.11 before that.
        If gCurrentFinyear > 2017 Then
            sec1 = 0.04
            sec2 = 0
        Else
            ' Any gCurrentFinyear of 2017 or lower lands here, including a year that is zero or
            ' unset.
            sec1 = 0.02
            sec2 = 0.01
        End If
        ' This runs before the rate branches. For a resident on 27EQ, every branch below starts
        ' with CheckBox2 to CheckBox5 cleared and disabled and with sec1 and sec2 at zero, so no
        ' cess can come out.
        If gCurrentFormCode = "27EQ" And IsResident = True Then
            sec1 = 0
            sec2 = 0
            ' CheckBox1 is left alone here, so the later 27EQ tests on CheckBox1 still run for a
            ' resident.
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            ' Nothing in this method enables these four boxes again, so they stay disabled after
            ' the call returns.
            CheckBox2.Enabled = False
            CheckBox3.Enabled = False
            CheckBox4.Enabled = False
            CheckBox5.Enabled = False
        End If
        ' An exception anywhere below is logged and shown by the handler. Fields already written
        ' keep their new values, and the final writes to the actual fields are skipped.
        Try
            ' FinY and formcode choose the outer branches, while most inner tests read
            ' gCurrentFinyear and gCurrentFormCode. The two pairs are separate variables.
            Select Case FinY
                Case Is >= 2013
                    ' Under Option Compare Text, a formcode typed as 27q or 24q still matches
                    ' these Case labels.
                    Select Case formcode
                        Case "27Q", "27EQ"
                            ' This covers years after 2016 for 27Q and 27EQ. Every other case,
                            ' including 27Q or 27EQ in earlier years, falls to the older rules
                            ' below.
                            If gCurrentFinyear > 2016 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ") Then
                                ' The deductee type is the combo box's SelectedValue read through
                                ' Val, so the number picks the Case. Each Case lists explicit type
                                ' numbers, and any type not listed falls to Case Else.
                                Select Case Val(CboDeDeducteeName.SelectedValue)
                                    ' These deductee types use 2% or 5%. CheckBox2 is tested last,
                                    ' so with both ticked 2% stands. Example: base 20 gives 1.0
                                    ' with CheckBox3 or 0.4 with CheckBox2.
                                    Case 7, 9, 10, 11, 3, 4
                                        ' OtherSC is not declared in this method, so it keeps its
                                        ' value between calls. Zeroing it here stops a figure from
                                        ' an earlier call from reaching the field written next
                                        ' when neither box is ticked.
                                        OtherSC = 0
                                        If CheckBox3.Checked = True Then OtherSC = Val(txt) * 0.05
                                        If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.02
                                        ' The computed surcharge is written as the plain Double
                                        ' turned into text, while the cess values below pass
                                        ' through the four-place Format.
                                        txtOtherRateSurchargeOth.Text = OtherSC
                                        ' The actual surcharge is filled only while it reads zero.
                                        ' Empty or non-numeric text in that field counts as
                                        ' zero.
                                        If Val(txtOtherRateSurchargeAct.Text) = 0 Then txtOtherRateSurchargeAct.Text = OtherSC
                                        ' Cess is charged on base plus surcharge and formatted to
                                        ' four decimal places. Example: base 20, surcharge 0.4 and
                                        ' sec1 0.04 give (20 + 0.4) * 0.04 = 0.816, stored as
                                        ' 0.8160.
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                        ' From 2018 sec2 is zero, so OtherSHEC comes out as
                                        ' 0.0000. Before that, base 20 and surcharge 0.4 give 20.4
                                        ' * 0.01 = 0.204, stored as 0.2040.
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
                                        ' Actual cess is worked from the actual TDS and actual
                                        ' surcharge fields, not from txt, so it differs from the
                                        ' computed cess whenever those fields hold other values.
                                        txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec1
                                        ' Written without Format. Each actual field is read
                                        ' through Val, so text such as 12.5abc counts as 12.5 and
                                        ' empty text counts as zero.
                                        txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec2
                                        ' The computed cess fields take OtherEC and OtherSHEC
                                        ' after Format has already rounded them to four decimal
                                        ' places.
                                        txtOtherRateECOth.Text = OtherEC
                                        txtOtherRateSHECOth.Text = OtherSHEC
                                        ' From here the computed surcharge, computed cess and the
                                        ' three Pres fields are made editable, whatever the boxes
                                        ' say. The block below closes the surcharge pair again
                                        ' when no rate box is ticked.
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
                                        ' With neither box ticked, the surcharge is forced to zero
                                        ' and its fields are locked, and cess is redone on txt
                                        ' alone.
                                        If CheckBox3.Checked = False And CheckBox2.Checked = False Then
                                            ' With the surcharge at zero, base 20 and sec1 0.04
                                            ' give a computed cess of 20 * 0.04 = 0.8, stored as
                                            ' 0.8000.
                                            OtherSC = 0
                                            OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
                                            txtOtherRateECOth.Text = OtherEC
                                            txtOtherRateSHECOth.Text = OtherSHEC
                                            ' Val(0) is simply 0, so the computed surcharge field
                                            ' shows 0 on this path.
                                            txtOtherRateSurchargeOth.Text = Val(0)
                                            ' TxtSurPres is zeroed only on reset paths like this
                                            ' one. When a box is ticked it keeps whatever it held
                                            ' before.
                                            TxtSurPres.Text = Val(0)
                                            ' Disabled and read-only together, so no surcharge can
                                            ' be typed back in until a later call opens the fields
                                            ' again.
                                            txtOtherRateSurchargeOth.Enabled = False
                                            txtOtherRateSurchargeOth.ReadOnly = True
                                            TxtSurPres.Enabled = False
                                            TxtSurPres.ReadOnly = True
                                            ' The cess fields stay editable even with the
                                            ' surcharge locked, so cess on txt alone can still be
                                            ' overridden by hand.
                                            txtOtherRateECOth.Enabled = True
                                            txtOtherRateECOth.ReadOnly = False
                                            TxtECessPres.Enabled = True
                                            TxtECessPres.ReadOnly = False
                                            txtOtherRateSHECOth.Enabled = True
                                            TxtSHECPres.ReadOnly = False
                                            TxtSHECPres.Enabled = True
                                            TxtSHECPres.ReadOnly = False
                                        End If
                                    ' Because type 13 is in this list, it gets the 15%, 10%, 25%
                                    ' and 37% rates, and from 2023 the 7% and 12% override below
                                    ' as well.
                                    Case 0, 5, 8, 12, 13, 14, 15, 16, 17, 18
                                        ' Zeroed first so that, with none of the four boxes
                                        ' ticked, the surcharge written below starts from nothing.
                                        OtherSC = 0
                                        ' For 27EQ with CheckBox1 ticked, CheckBox2 and CheckBox3
                                        ' are cleared before any rate is read.
                                        If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                                            ' Setting Checked changes the boxes on screen, not
                                            ' just a local flag, so the user sees them cleared
                                            ' once the method returns.
                                            CheckBox2.Checked = False
                                            CheckBox3.Checked = False
                                        End If
                                        ' Called after CheckBox2 and CheckBox3 may have been
                                        ' cleared and before any checkbox is read. The surcharge
                                        ' below follows the checkbox state as it stands when this
                                        ' call returns.
                                        Check194N2021CheckBoxes()
                                        ' Each checkbox test overwrites OtherSC, so when more than
                                        ' one box is ticked the last test wins: CheckBox5 over
                                        ' CheckBox4 over CheckBox2 over CheckBox3. Example: base
                                        ' 20 with CheckBox5 gives 20 * 0.37 = 7.4.
                                        If CheckBox3.Checked = True Then OtherSC = Val(txt) * 0.15 ''15% Surcharge
                                        If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.1  ''10% Surcharge
                                        ' More examples with base 20 and one box ticked: CheckBox3
                                        ' gives 3, CheckBox2 gives 2 and CheckBox4 gives 5.
                                        If CheckBox4.Checked = True Then OtherSC = Val(txt) * 0.25
                                        If CheckBox5.Checked = True Then OtherSC = Val(txt) * 0.37
                                        ' This runs after the general rates and overrides them
                                        ' whenever CheckBox2 or CheckBox3 is ticked, even if
                                        ' CheckBox4 or CheckBox5 is also ticked. CheckBox3 is
                                        ' tested last here, so with both ticked 12% stands, which
                                        ' is the reverse of the order above.
                                        If Val(CboDeDeducteeName.SelectedValue) = 13 And gCurrentFinyear >= 2023 Then
                                            'AOP Co-operative society and AOP individual
                                            If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.07 'AOP co-operative society 7% surcharge
                                            ' Example: base 20 with CheckBox3 gives 20 * 0.12 =
                                            ' 2.4 on this path, where the general rule above would
                                            ' have given 3.
                                            If CheckBox3.Checked = True Then OtherSC = Val(txt) * 0.12
                                        End If
                                        ' Written after the type 13 override, so the field shows
                                        ' the rate that finally applied and not the general one.
                                        txtOtherRateSurchargeOth.Text = OtherSC
                                        ' This uses the same rule as the other branches: the
                                        ' actual surcharge is filled only while it reads zero. A
                                        ' value typed there by the user stays and feeds the actual
                                        ' cess below.
                                        If Val(txtOtherRateSurchargeAct.Text) = 0 Then txtOtherRateSurchargeAct.Text = OtherSC
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
                                        ' The sum reads the actual surcharge after the line above,
                                        ' so if that field was zero it now holds OtherSC. Example:
                                        ' actual TDS 20 and actual surcharge 2 with sec1 0.04 give
                                        ' 22 * 0.04 = 0.88.
                                        txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec1
                                        txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec2
                                        txtOtherRateECOth.Text = OtherEC
                                        txtOtherRateSHECOth.Text = OtherSHEC
                                        ' These fields are opened whatever the boxes say. The
                                        ' four-box test that follows decides whether the surcharge
                                        ' pair stays open.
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
                                        ' The computed surcharge stays only if at least one of the
                                        ' four boxes is ticked. Otherwise it is reset to zero, its
                                        ' fields are locked, and cess is redone on txt alone.
                                        If CheckBox3.Checked = False And CheckBox2.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False Then
                                            OtherSC = 0
                                            OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                            ' On this reset path from 2018, base 20 gives OtherEC
                                            ' 0.8000 and OtherSHEC 0.0000, exactly as if no
                                            ' surcharge rule had run.
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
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
                                        ' For 27EQ with CheckBox1 ticked, the computed cess is
                                        ' zeroed last, after the actual cess fields were already
                                        ' filled above.
                                        If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                                            ' OtherSC becomes zero here, but
                                            ' txtOtherRateSurchargeOth keeps the figure written
                                            ' above. The final writes then put zero into the
                                            ' actual surcharge field.
                                            OtherSC = 0
                                            OtherEC = 0
                                            OtherSHEC = 0
                                            txtOtherRateECOth.Text = OtherEC
                                            txtOtherRateSHECOth.Text = OtherSHEC
                                        End If
                                    ' Deductee type 13 is also listed in the Case above, and
                                    ' Select Case takes the first Case that matches, so only type
                                    ' 6 ever reaches this branch.
                                    Case 6, 13
                                        ' As in the branch above, the surcharge starts at zero,
                                        ' and for 27EQ with CheckBox1 ticked both CheckBox2 and
                                        ' CheckBox3 are cleared. No Check194N2021CheckBoxes call
                                        ' is made on this path.
                                        OtherSC = 0
                                        If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                                            CheckBox2.Checked = False
                                            CheckBox3.Checked = False
                                        End If
                                        ' The arms are tried in order, so a year above 2022 never
                                        ' reaches the Case Is > 2016 arm.
                                        Select Case gCurrentFinyear
                                            Case Is > 2022
                                                ' This test uses FinY and formcode rather than
                                                ' gCurrentFinyear and gCurrentFormCode, and it reads
                                                ' TxtPaymentAmtA instead of TxtPaymentAmt. The
                                                ' limits are strict, so an amount of exactly
                                                ' 10000000 gets no surcharge. Example: amount
                                                ' 50000000 and base 10 give 10 * 0.07 = 0.7.
                                                If FinY > 2022 And formcode = "27Q" And (cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NF" Or cmbOtherSectionCode.Text = "194NFT") Then
                                                    ' Example: amount 200000000 and base 10 give 10 *
                                                    ' 0.12 = 1.2. An amount of 5000000 leaves OtherSC at
                                                    ' the zero set above.
                                                    If Val(TxtPaymentAmtA.Text) > Val(100000000) Then
                                                        OtherSC = Val(txt) * 0.12
                                                    ElseIf Val(TxtPaymentAmtA.Text) > Val(10000000) Then
                                                        OtherSC = Val(txt) * 0.07
                                                    End If
                                                Else
                                                    ' Same thresholds, read from TxtPaymentAmt instead.
                                                    ' Text that Val cannot read counts as zero and gives
                                                    ' no surcharge.
                                                    If Val(TxtPaymentAmt.Text) > Val(100000000) Then
                                                        OtherSC = Val(txt) * 0.12
                                                    ElseIf Val(TxtPaymentAmt.Text) > Val(10000000) Then
                                                        OtherSC = Val(txt) * 0.07
                                                    End If
                                                    ' A resident deductee gets no surcharge on this
                                                    ' path, whatever the payment amount.
                                                    If IsResident = True Then
                                                        OtherSC = Val(txt) * 0.0
                                                    End If
                                                End If
                                            ' Both arms give 12% when CheckBox2 is ticked, so the
                                            ' payment amount has no effect for these years. The
                                            ' outer test already requires gCurrentFinyear above
                                            ' 2016, so one of the two Cases always matches.
                                            Case Is > 2016
                                                If Val(TxtPaymentAmt.Text) > Val(10000000) Then
                                                    If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.12  ''12% Surcharge
                                                Else
                                                    If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.12  ''12% Surcharge
                                                End If
                                        End Select
                                        txtOtherRateSurchargeOth.Text = OtherSC
                                        If Val(txtOtherRateSurchargeAct.Text) = 0 Then txtOtherRateSurchargeAct.Text = OtherSC
                                        ' Cess here uses the surcharge from the year rules.
                                        ' Example: base 10 with OtherSC 0.7 and sec1 0.04 gives
                                        ' 10.7 * 0.04 = 0.428, stored as 0.4280.
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
                                        txtOtherRateECOth.Text = OtherEC
                                        txtOtherRateSHECOth.Text = OtherSHEC
                                        txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec1
                                        txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec2
                                        ' The fields are opened before the CheckBox2 test below,
                                        ' which may lock the surcharge pair again straight away.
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
                                        ' This runs after the year and amount rules above. Any
                                        ' surcharge they worked out stays only when CheckBox2 is
                                        ' ticked; otherwise the computed surcharge is reset to
                                        ' zero and its fields are locked.
                                        If CheckBox2.Checked = False Then
                                            OtherSC = 0
                                            OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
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
                                        ' This is the same 27EQ and CheckBox1 step as in the
                                        ' previous branch. It runs last, so it overrides the
                                        ' computed cess left by the reset block above.
                                        If CheckBox1.Checked = True And gCurrentFormCode = "27EQ" Then
                                            OtherSC = 0
                                            OtherEC = 0
                                            OtherSHEC = 0
                                            txtOtherRateECOth.Text = OtherEC
                                            txtOtherRateSHECOth.Text = OtherSHEC
                                        End If
                                    ' Deductee types not listed above get no surcharge. The
                                    ' surcharge fields are locked and cess is worked on txt alone.
                                    Case Else
                                        OtherSC = 0
                                        ' Example: base 20 from 2018 gives OtherEC 0.8000 and
                                        ' OtherSHEC 0.0000, with the surcharge shown as 0.
                                        OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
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
                                ' When gCurrentFormCode is 27Q this branch sees only 2015 and
                                ' 2016, since later years took the branch above.
                                If gCurrentFinyear >= 2015 And gCurrentFormCode = "27Q" Then
                                    Select Case Val(CboDeDeducteeName.SelectedValue)
                                        ' These are the same type numbers and the same 5% and 2%
                                        ' rates as the first later-year branch, here used for 27Q
                                        ' in 2015 and 2016.
                                        Case 7, 9, 10, 11, 3, 4
                                            OtherSC = 0
                                            ' Example: base 50 gives 2.5 with CheckBox3 alone, and
                                            ' 1 with CheckBox2 whether or not CheckBox3 is also
                                            ' ticked.
                                            If CheckBox3.Checked = True Then OtherSC = Val(txt) * 0.05
                                            If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.02
                                            txtOtherRateSurchargeOth.Text = OtherSC
                                            If Val(txtOtherRateSurchargeAct.Text) = 0 Then txtOtherRateSurchargeAct.Text = OtherSC
                                            ' Example: base 50 in 2016 with CheckBox3 gives (50 +
                                            ' 2.5) * 0.02 = 1.05 and 52.5 * 0.01 = 0.525, stored
                                            ' as 1.0500 and 0.5250.
                                            OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
                                            ' Example: actual TDS 100 and actual surcharge 5
                                            ' before 2018 give 105 * 0.02 = 2.1 and 105 * 0.01 =
                                            ' 1.05.
                                            txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec1
                                            txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec2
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
                                            ' If neither box is ticked, the surcharge is reset and
                                            ' locked in the same way as in the later-year branch,
                                            ' and cess is redone on txt alone.
                                            If CheckBox3.Checked = False And CheckBox2.Checked = False Then
                                                OtherSC = 0
                                                OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                                OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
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
                                        ' Unlike the list further down, this list includes types 6
                                        ' and 14. The rate depends on the year and applies only
                                        ' when CheckBox2 is ticked: 15% from 2016, 12% in 2015.
                                        Case 0, 6, 8, 12, 13, 14
                                            OtherSC = 0
                                            ' The arms are tried from the top down. Example: base
                                            ' 40 with CheckBox2 gives 6 in 2016 and 4.8 in 2015.
                                            Select Case gCurrentFinyear
                                                Case Is >= 2016
                                                    If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.15
                                                Case Is >= 2015
                                                    If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.12
                                                Case Else
                                                    If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.1
                                            End Select

                                            txtOtherRateSurchargeOth.Text = OtherSC
                                            If Val(txtOtherRateSurchargeAct.Text) = 0 Then txtOtherRateSurchargeAct.Text = OtherSC
                                            ' Example: base 40 in 2016 with CheckBox2 gives
                                            ' surcharge 6, then (40 + 6) * 0.02 = 0.92 and 46 *
                                            ' 0.01 = 0.46, stored as 0.9200 and 0.4600.
                                            OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
                                            txtOtherRateECOth.Text = OtherEC
                                            txtOtherRateSHECOth.Text = OtherSHEC
                                            ' Here actual cess is worked after the computed cess
                                            ' is written, the reverse of the first branch. The two
                                            ' read different fields, so the order does not change
                                            ' either result.
                                            txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec1
                                            txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec2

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
                                            ' Unlike the list for types 7, 9, 10, 11, 3 and 4,
                                            ' only CheckBox2 counts here. CheckBox3 ticked on its
                                            ' own leaves no surcharge.
                                            If CheckBox2.Checked = False Then
                                                OtherSC = 0
                                                OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                                OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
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
                                            ' Types in neither list get no surcharge here. Cess
                                            ' falls on txt alone, and the surcharge pair is
                                            ' locked.
                                            OtherSC = 0
                                            OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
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
                                    ' This covers years before 2015, or forms other than 27Q up to
                                    ' 2016. Types 3 and 4 are not listed here, so they fall to
                                    ' Case Else with no surcharge.
                                    Select Case Val(CboDeDeducteeName.SelectedValue)
                                        ' Example: base 50 before 2018 with CheckBox2 gives
                                        ' surcharge 1, then 51 * 0.02 = 1.02 and 51 * 0.01 = 0.51,
                                        ' stored as 1.0200 and 0.5100.
                                        Case 7, 9, 10, 11
                                            OtherSC = 0

                                            If CheckBox3.Checked = True Then OtherSC = Val(txt) * 0.05
                                            If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.02
                                            txtOtherRateSurchargeOth.Text = OtherSC
                                            If Val(txtOtherRateSurchargeAct.Text) = 0 Then txtOtherRateSurchargeAct.Text = OtherSC
                                            OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
                                            txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec1
                                            txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec2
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
                                            If CheckBox3.Checked = False And CheckBox2.Checked = False Then
                                                OtherSC = 0
                                                OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                                OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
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

                                        ' The year rates apply only with CheckBox2 ticked: 15%
                                        ' from 2016, 12% in 2015, 10% before.
                                        Case 0, 8, 12, 13
                                            OtherSC = 0
                                            ' The arms are tried from the top down. A year before
                                            ' 2015 gives 10%, so base 30 with CheckBox2 gives 3.
                                            Select Case gCurrentFinyear
                                                Case Is >= 2016
                                                    If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.15
                                                Case Is >= 2015
                                                    If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.12

                                                Case Else
                                                    If CheckBox2.Checked = True Then OtherSC = Val(txt) * 0.1

                                            End Select
                                            ' Only for 27EQ section K is the computed TDS rate
                                            ' field written, and it takes the actual TDS rate as
                                            ' that field reads.
                                            If formcode = "27EQ" And cmbOtherSectionCode.Text = "K" Then
                                                ' Val keeps only the leading number, so actual text
                                                ' that starts with 2.5 copies as 2.5, and empty text
                                                ' copies as 0.
                                                txtOtherRateTDSOth.Text = Val(txtOtherRateTDSAct.Text)
                                            End If
                                            txtOtherRateSurchargeOth.Text = OtherSC
                                            If Val(txtOtherRateSurchargeAct.Text) = 0 Then txtOtherRateSurchargeAct.Text = OtherSC
                                            ' Example for a year before 2018: base 30 with a 10%
                                            ' surcharge of 3 gives 33 * 0.02 = 0.66 and 33 * 0.01
                                            ' = 0.33, stored as 0.6600 and 0.3300.
                                            OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
                                            txtOtherRateECOth.Text = OtherEC
                                            txtOtherRateSHECOth.Text = OtherSHEC
                                            txtOtherRateECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec1
                                            txtOtherRateSHECAct.Text = (Val(txtOtherRateTDSAct.Text) + Val(txtOtherRateSurchargeAct.Text)) * sec2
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
                                            ' Only CheckBox2 keeps the surcharge for these types.
                                            ' With it unticked, the year rate above is thrown away
                                            ' and the pair is locked.
                                            If CheckBox2.Checked = False Then
                                                OtherSC = 0
                                                OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                                OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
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
                                            OtherSC = 0
                                            OtherEC = Format(((Val(txt) + OtherSC) * sec1), "0.0000")
                                            OtherSHEC = Format(((Val(txt) + OtherSC) * sec2), "0.0000")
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
                            ' Checked after all deductee branches, so for section 196D(1A) in 27Q
                            ' from 2023 on it clears any surcharge and cess they set. The final
                            ' writes then zero the actual fields as well.
                            If gCurrentFinyear >= 2023 And gCurrentFormCode = "27Q" And cmbOtherSectionCode.Text = "196D(1A)" Then
                                ' sec1 and sec2 are zeroed together with the three shared values.
                                ' The actual fields then receive zero through the final writes.
                                sec1 = 0
                                sec2 = 0
                                OtherSC = 0
                                OtherEC = 0
                                OtherSHEC = 0
                                ' The computed fields get the number 0 written as text, without
                                ' the four-place format used elsewhere.
                                txtOtherRateECOth.Text = 0
                                txtOtherRateSHECOth.Text = 0
                                txtOtherRateSurchargeOth.Text = 0
                                ' TxtSurPres is zeroed too, but TxtECessPres, TxtSHECPres and the
                                ' enabled state left by the branches above are not changed.
                                TxtSurPres.Text = 0
                            End If
                        ' For 24Q no surcharge applies, and only the three actual fields are
                        ' written. Cess here is not formatted to four places as it is in the other
                        ' branches.
                        Case "24Q"
                            ' No field is enabled, disabled or written in this arm, so only the
                            ' final writes show the result. Example: base 10 before 2018 gives
                            ' OtherEC 0.2 and OtherSHEC 0.1.
                            OtherSC = 0
                            OtherEC = (Val(txt) + OtherSC) * sec1
                            OtherSHEC = (Val(txt) + OtherSC) * sec2

                        ' Any other form code gets no surcharge or cess.
                        Case Else
                            ' All three shared values are zeroed, so the final writes put 0 into
                            ' each of the three actual fields.
                            OtherSC = 0
                            OtherEC = 0
                            OtherSHEC = 0
                    End Select
                ' For FinY before 2013 nothing is recomputed, so the final writes use whatever
                ' OtherSC, OtherEC and OtherSHEC already held.
                Case Else

            End Select
            ' These three writes run after every branch that gets this far. They replace whatever
            ' the branches put in the actual surcharge and cess fields, so those fields end up
            ' holding OtherSC, OtherEC and OtherSHEC. On paths that reset the surcharge, the
            ' actual surcharge ends at zero as well.
            txtOtherRateSurchargeAct.Text = OtherSC
            ' On the 27Q and 27EQ paths OtherEC arrives already rounded to four decimal places. On
            ' the 24Q path it is the plain product.
            txtOtherRateECAct.Text = OtherEC
            txtOtherRateSHECAct.Text = OtherSHEC
        Catch ex As Exception
            ' The exception is logged first. Its message is then shown through ShowMessage with an
            ' OK button and an error icon.
            Clslogger.LogInfo(ex)
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error)
        End Try
    End Sub
End Class

' Works out the withholding rate shown on this form and keeps the surcharge check boxes in step
' with it. Budget201926Q194DAChange picks a base rate for form 26Q from the PAN text, the section
' code and the deduction date, then passes it to GetCovid19Rates. GetCovid19Rates may apply a 25%
' reduction and always ends in ApplySection206AB_CCA_Rates, which raises the rate when
' NonFiler206AB_CCA is checked. The two check-box handlers make CheckBox2 to CheckBox5 exclusive
' and re-run CalcSurECSHEC and Calculate. Shared fields such as bPanCheck, dTxRate, IsResident and
' ApplicableActualRate carry results between these methods. Option Compare Text makes every string
' comparison here, including the PAN and section matches, case-insensitive.
Option Compare Text
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Budget201926Q194DAChange()
        Dim IsRsPanNotAvbl As Boolean = True
        ' bPanCheck is a form field that GetCovid19Rates also reads, so it must be set before the
        ' rate calls below.
        If cboDeducteePAN.Text = "PANNOTAVBL" Or cboDeducteePAN.Text = "PANINVALID" Or cboDeducteePAN.Text = "PANAPPLIED" Then
            bPanCheck = True
        Else
            bPanCheck = False
        End If


        ' Only form 26Q gets a rate here. For any other form code, the rate boxes and dTxRate are
        ' left unchanged.
        If gCurrentFormCode = "26Q" Then
            ' This branch is taken when the PAN text is one of the three placeholder values.
            If bPanCheck = IsRsPanNotAvbl Then
                Select Case cmbOtherSectionCode.Text.Trim
                    Case "194DA"
                        txtOtherRateTDSAct.Text = "0"
                        txtOtherRateTDSAct.Text = "20"
                        txtOtherRateTDSOth.Text = "20"
                        dTxRate = "20"
                        ' The rate box and the other rate box each go through the reduction and
                        ' 206AB adjustment separately, using the date from DateTimePicker2. The
                        ' 194DA path calls SetZeroTaxRateControl and does not recalculate
                        ' surcharge.
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        SetZeroTaxRateControl()
                    Case Else
                        txtOtherRateTDSAct.Text = "0"
                        ' The string literal is converted to a Date for the comparison, so how it
                        ' is read depends on the culture. Before the cut-off the base rate is 1;
                        ' from it onward the base rate is 5.
                        If DateTimePicker1.Value < "01/09/2019" Then
                            txtOtherRateTDSAct.Text = "1"
                            txtOtherRateTDSOth.Text = "1"
                            dTxRate = "1"
                        Else
                            txtOtherRateTDSAct.Text = "5"
                            txtOtherRateTDSOth.Text = "5"
                            dTxRate = "5"
                        End If
                        txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                        CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
                End Select
            Else
                ' A PAN that is present always takes the 1 or 5 rule, whatever the section code
                ' is.
                txtOtherRateTDSAct.Text = "0"
                If DateTimePicker1.Value < "01/09/2019" Then
                    txtOtherRateTDSAct.Text = "1"
                    txtOtherRateTDSOth.Text = "1"
                    dTxRate = "1"
                Else
                    txtOtherRateTDSAct.Text = "5"
                    txtOtherRateTDSOth.Text = "5"
                    dTxRate = "5"
                End If
                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
            End If

            ' From 01/10/2024 on, this block overwrites whatever rate the branches above produced
            ' with a base of 2. That includes the 20 set for 194DA.
            If Not DateTimePicker1.Value < "01/10/2024" Then
                txtOtherRateTDSAct.Text = "2"
                txtOtherRateTDSOth.Text = "2"
                dTxRate = "2"
                txtOtherRateTDSAct.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSAct.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                txtOtherRateTDSOth.Text = GetCovid19Rates(Convert.ToDouble(txtOtherRateTDSOth.Text), cmbOtherSectionCode.Text, DateTimePicker2.Value)
                CalcSurECSHEC(Val(txtOtherRateTDSAct.Text), "")
            End If
        End If
    End Sub

    Private Sub CheckBox4_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles CheckBox4.ToggleStateChanged
        ' This handler does nothing until IsFormShown is set, so toggles made while the form loads
        ' are ignored.
        If IsFormShown = True Then
            ' The surcharge box is cleared before each recalculation, so an old surcharge never
            ' survives a toggle.
            txtOtherRateSurchargeAct.Text = 0
            If CheckBox4.Checked = True Then
                CheckBox2.Checked = False
                CheckBox3.Checked = False
                CheckBox5.Checked = False
                ' Surcharge is computed first with chkSurchargeCheck cleared and then with it set.
                ' The final state is therefore the checked one.
                chkSurchargeCheck.Checked = False
                CalcSurECSHEC(txtOtherRateTDSOth.Text, "")
                chkSurchargeCheck.Checked = True
                CalcSurECSHEC(txtOtherRateTDSOth.Text, "")
            End If
            ' Once all four boxes are unchecked, the surcharge check is cleared and surcharge is
            ' recomputed without it.
            If Not CheckBox2.Checked And Not CheckBox3.Checked And Not CheckBox4.Checked And Not CheckBox5.Checked Then
                chkSurchargeCheck.Checked = False
                CalcSurECSHEC(txtOtherRateTDSOth.Text, "")
            End If
            Calculate()
        End If
    End Sub
    ''' <summary>
    ''' Same sequence as the CheckBox4 handler, but with no IsFormShown guard, so it also runs
    ''' during loading.
    ''' </summary>
    Private Sub CheckBox5_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles CheckBox5.ToggleStateChanged
        txtOtherRateSurchargeAct.Text = 0
        If CheckBox5.Checked = True Then
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text, "")
            chkSurchargeCheck.Checked = True
            CalcSurECSHEC(txtOtherRateTDSOth.Text, "")
        End If
        If Not CheckBox2.Checked And Not CheckBox3.Checked And Not CheckBox4.Checked And Not CheckBox5.Checked Then
            chkSurchargeCheck.Checked = False
            CalcSurECSHEC(txtOtherRateTDSOth.Text, "")
        End If
        Calculate()
    End Sub
    Public Function GetCovid19Rates(ByVal CRate As Double, ByVal RecptType1 As String, ByVal DateTaxDeducted As Date) As Double

        Dim Covid19CRate As Double = 0
        ' IsResident is reset on every call. It becomes True for any 26Q deductee found in
        ' dttempDed, or where the deductee's IsDeducteeResident value is "N" or empty.
        IsResident = False
        ' The check on "System.Data.DataRowView" skips the lookup while the combo shows its bound
        ' object instead of a real code.
        If cboDeducteeCode.Text <> "System.Data.DataRowView" And Len(cboDeducteeCode.Text) > 0 Then
            If dttempDed.Rows.Count > 0 Then
                Dim Rows() As DataRow
                Rows = dttempDed.Select("[DeducteeID]='" & cboDeducteeCode.SelectedValue & "'")
                If Rows.Count > 0 Then
                    If gCurrentFormCode = "26Q" Or Rows(0)("IsDeducteeResident").ToString = "N" Or Rows(0)("IsDeducteeResident").ToString = "" Then
                        IsResident = True
                    End If
                End If
            End If
        End If
        If cboDeducteePAN.Text = "PANNOTAVBL" Or cboDeducteePAN.Text = "PANINVALID" Or cboDeducteePAN.Text = "PANAPPLIED" Then
            ' IsPanNotAvblApplied acts as a guard. Any nested call made while CheckPannot_Sur_2013
            ' runs takes the Else branch, so it cannot enter this block again.
            If IsPanNotAvblApplied = False Then
                IsPanNotAvblApplied = True
                CheckPannot_Sur_2013()
                IsPanNotAvblApplied = False
                ' The TDS rate box is raised to at least CRate and never lowered here. A
                ' placeholder PAN never gets the Covid reduction.
                If txtOtherRateTDSAct.Text < CRate Then
                    txtOtherRateTDSAct.Text = CRate
                End If
                ApplicableActualRate = CRate
                CRate = ApplySection206AB_CCA_Rates(CRate)
                Return Convert.ToDouble(CRate)
            Else
                ApplicableActualRate = CRate
                CRate = ApplySection206AB_CCA_Rates(CRate)
                Return CRate
            End If
        Else
            ' All of these must hold for a reduction: a positive rate, form 26Q or 27EQ,
            ' IsResident, a non-null transaction date, financial year 2020 or later, and bPanCheck
            ' False.
            If CRate > 0 And ((gCurrentFormCode = "26Q") Or (gCurrentFormCode = "27EQ")) And IsResident = True And IsDBNull(ObjTransaction.DateTaxDeducted) = False And gCurrentFinyear >= 2020 And bPanCheck = False Then

                If DateTaxDeducted >= "14/05/2020" And DateTaxDeducted <= "31/03/2021" Then
                    Select Case RecptType1
                        ' Deductions under these codes keep their full rate even inside the date
                        ' window.
                        Case "192A", "194B", "194BB", "194BP", "194BAP", "194N", "194NF", "A", "K", "M", "N", "O", "P"
                            Covid19CRate = CRate
                        Case Else
                            ' Other codes are cut by a quarter. For example, 2 becomes 2 - 0.5 =
                            ' 1.5.
                            Covid19CRate = CRate - (CRate * 0.25)
                    End Select
                Else
                    Covid19CRate = CRate
                End If
            Else
                Covid19CRate = CRate
            End If
            ' ApplicableActualRate holds the rate before the 206AB adjustment is applied.
            ApplicableActualRate = Covid19CRate
            Covid19CRate = ApplySection206AB_CCA_Rates(Covid19CRate)
            Return Covid19CRate


        End If

    End Function
    Public Function ApplySection206AB_CCA_Rates(ByVal CRate As Double) As Double
        ' When the box is unchecked, the rate passes through unchanged.
        If NonFiler206AB_CCA.Checked Then
            Dim ActualRate As Double = 0
            Dim ActualRate20 As Double = 20
            ActualRate = CRate
            If gCurrentFormCode = "27EQ" Then
                ActualRate20 = 5

                ' For 27EQ from 01-Jul-2023, codes O and P return the rate as is, so the cap of 10
                ' below is also skipped.
                If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= "01-Jul-2023" Then
                    Select Case cmbOtherSectionCode.Text
                        Case "O", "P"
                            ActualRate20 = 20
                            Return CRate
                        Case Else

                            ActualRate20 = 5

                    End Select

                End If
            Else
                ActualRate20 = 20
            End If

            Dim Final206AB As Double = 0
            Dim Other206AB As Double = CRate * 2
            Dim Other20646 As Double = ActualRate * 2
            Dim Other206AB20 As Double = 5
            ' ActualRate20 only matters in this test, and the test already excludes 27EQ. In
            ' practice it therefore compares against 20.
            If (cboDeducteePAN.Text = "PANNOTAVBL" Or cboDeducteePAN.Text = "PANINVALID" Or cboDeducteePAN.Text = "PANAPPLIED") And ActualRate <= ActualRate20 And gCurrentFormCode <> "27EQ" Then
                Select Case cmbOtherSectionCode.Text
                    ' For a placeholder PAN with a rate at or below 20, these sections are doubled
                    ' and every other section is kept. For example, 194LC at 5 becomes 10.
                    Case "194EE", "194F", "194E", "194LC", "194LC(2)(i)", "194LC(2)(ib)"
                        Final206AB = ActualRate * 2
                    Case "194LC(2)(ic)"
                        Final206AB = ActualRate * 2
                    Case Else
                        Final206AB = ActualRate
                End Select
            Else
                ' ActualRate equals CRate, so the two doubled values are always equal. The result
                ' is the larger of twice the rate and 5. For example, 1 gives max(2, 5) = 5 and 3
                ' gives 6.
                If Other206AB > Other20646 Then
                    If Other206AB > Other206AB20 Then
                        Final206AB = Other206AB
                    Else
                        Final206AB = Other206AB20
                    End If
                Else
                    If Other20646 > Other206AB20 Then
                        Final206AB = Other20646
                    Else
                        Final206AB = Other206AB20
                    End If
                End If
            End If

            If gCurrentFormCode = "27EQ" Then
                ' For 27EQ the result is capped at 10 when twice the rate exceeds 10. For example,
                ' 7.5 gives 15, which is capped to 10.
                If Other206AB > 10 Then
                    Final206AB = 10
                End If
            End If
            Return Final206AB
        Else
            Return CRate
        End If
    End Function
    Private Sub cmbOtherSectionCode_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOtherSectionCode.MouseHover
        Try
            Dim ToolTipText As String
            ' When no tooltip is set, the combo's own text is shown instead. It appears at the
            ' centre of the control, and any error is ignored.
            ToolTipText = ToolTip1.GetToolTip(sender)
            If ToolTipText.Trim = "" Then
                ToolTipText = sender.Text
            End If
            ToolTip1.Show(ToolTipText, sender, sender.Width / 2, sender.Height / 2)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub CmbtxtNatureRemittance_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbtxtNatureRemittance.MouseHover
        Try
            ' All tooltips are cleared first, so only the current remittance text is shown.
            tooltipNR.RemoveAll()
            tooltipNR.SetToolTip(CmbtxtNatureRemittance, sender.Text)
        Catch ex As Exception
        End Try
    End Sub
    Public Function SetWidth(ByVal strtext As String) As String
        Dim strtextnew As String = ""
        Dim strtextnew1 As String = ""
        ' Text of 80 characters or fewer is returned as is.
        If strtext.Length > 80 Then
            Dim strarr() As String
            strarr = strtext.Split(" ")
            For i1 As Integer = 0 To strarr.Length - 1
                Dim strwrd As String = strarr(i1)
                ' Each word is added with a trailing space. The line break comes only after the
                ' running line passes 80 characters, so a wrapped line can be longer than 80 and
                ' ends in a space.
                strtextnew1 = strtextnew1 & strwrd & " "
                If strtextnew1.Length > 80 Then
                    strtextnew = strtextnew & strtextnew1 & Environment.NewLine
                    strtextnew1 = ""
                End If

            Next
            ' Whatever is left after the last break becomes the final line. Consecutive spaces in
            ' the input produce empty words, which add extra spaces.
            strtextnew = strtextnew & strtextnew1
        Else
            strtextnew = strtext
        End If
        strtext = strtextnew
        Return strtext
    End Function
End Class

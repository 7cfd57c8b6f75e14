' Computes a surcharge, a 2% cess and a 1% cess on an amount for the other-section calculation
' form. It stores the results in the form's OtherSC, OtherEC and OtherSHEC members and, for 27Q
' and 27EQ, also writes them into rate text boxes and sets whether those boxes can be edited.
' CalcSurECSHEC chooses its branch from FinY, then from formcode, then from either the recipient
' type text or the numeric value of the deductee combo. The surcharge check box decides whether
' any surcharge applies. Wherever the cesses are computed, they are taken on the amount plus the
' surcharge, so the surcharge is always set first. Option Compare Text makes every string Case
' below ignore letter case, so "24q" selects the same branch as "24Q".
Option Compare Text

Partial Public Class frmOtherSectionCalculationRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Takes the base amount in txt and returns nothing, so callers read OtherSC, OtherEC and
    ''' OtherSHEC afterwards. Every path assigns all three members, so values from an earlier call
    ''' remain only if an exception stops a path partway through.
    ''' </summary>
    Public Sub CalcSurECSHEC(ByVal txt As Double)
        Try


            ' Years 2007 and 2008 use flat rates with no rounding and leave the controls alone.
            ' Every other FinY goes to the Else branch, which for 27Q and 27EQ rounds to two
            ' decimals and updates the text boxes.
            Select Case FinY
                Case 2007, 2008
                    ' In these years 24Q ignores the recipient type, and only the check box
                    ' decides between a 10% surcharge and none.
                    Select Case formcode
                        Case "24Q"
                            ' Example: txt = 10000 with the box checked gives a surcharge of 1000,
                            ' a cess of 11000 × 0.02 = 220 and a second cess of 11000 × 0.01 =
                            ' 110. With the box unchecked the results are 0, 200 and 100.
                            If chkSurchargeCheck.Checked = True Then
                                OtherSC = Val(txt) * 0.1
                                OtherEC = (Val(txt) + OtherSC) * 0.02
                                OtherSHEC = (Val(txt) + OtherSC) * 0.01

                            Else
                                OtherSC = Val(0)
                                OtherEC = (Val(txt) + OtherSC) * 0.02
                                OtherSHEC = (Val(txt) + OtherSC) * 0.01
                            End If


                        ' Every other formcode in these years takes its surcharge rate from the
                        ' recipient type text.
                        Case Else

                            ' The recipient types are split into two groups, and each group runs
                            ' the same check-box test. A type in neither list, including an empty
                            ' box, gets no surcharge but still gets both cesses on the bare
                            ' amount.
                            Select Case txtRecptType.Text
                                Case "Individual", "Resident Non-Corporate", "HUF", "Non-Resident", "Non-Resident HUF"
                                    If chkSurchargeCheck.Checked = True Then
                                        ' When the box is checked, the rate is chosen from the
                                        ' type text a second time. The outer case has already
                                        ' limited which types can reach this point.
                                        Select Case txtRecptType.Text
                                            Case "Individual", "Resident Non-Corporate", "Domestic Company", "UTI", "Life Insurance Corporation", "HUF", "Firm", "Banking/Financial Institution", "Non-Resident", "Non-Resident HUF"
                                                OtherSC = Val(txt) * 0.1
                                                OtherEC = (Val(txt) + OtherSC) * 0.02
                                                OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                            Case "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                                OtherSC = Val(txt) * 0.025
                                                OtherEC = (Val(txt) + OtherSC) * 0.02
                                                OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                            Case Else
                                                OtherSC = Val(0)
                                                OtherEC = (Val(txt) + OtherSC) * 0.02
                                                OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                        End Select
                                    Else
                                        OtherSC = Val(0)
                                        OtherEC = (Val(txt) + OtherSC) * 0.02
                                        OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                    End If
                                Case "Domestic Company", "UTI", "Life Insurance Corporation", "Firm", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                    If chkSurchargeCheck.Checked = True Then
                                        ' Within this group, Domestic Company, UTI, Life Insurance
                                        ' Corporation, Firm and Banking/Financial Institution take
                                        ' 10%.
                                        Select Case txtRecptType.Text
                                            Case "Individual", "Resident Non-Corporate", "Domestic Company", "UTI", "Life Insurance Corporation", "HUF", "Firm", "Banking/Financial Institution", "Non-Resident", "Non-Resident HUF"
                                                OtherSC = Val(txt) * 0.1
                                                OtherEC = (Val(txt) + OtherSC) * 0.02
                                                OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                            ' Non-Domestic Company, Offshore Fund and Foreign
                                            ' Institution take 2.5%. Example: txt = 10000 gives a
                                            ' surcharge of 250, a cess of 10250 × 0.02 = 205 and a
                                            ' second cess of 102.5.
                                            Case "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                                OtherSC = Val(txt) * 0.025
                                                OtherEC = (Val(txt) + OtherSC) * 0.02
                                                OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                            Case Else
                                                OtherSC = Val(0)
                                                OtherEC = (Val(txt) + OtherSC) * 0.02
                                                OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                        End Select
                                    Else
                                        OtherSC = Val(0)
                                        OtherEC = (Val(txt) + OtherSC) * 0.02
                                        OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                    End If
                                Case Else
                                    OtherSC = Val(0)
                                    OtherEC = (Val(txt) + OtherSC) * 0.02
                                    OtherSHEC = (Val(txt) + OtherSC) * 0.01
                            End Select

                    End Select

                ' In these years 24Q falls to the formcode Case Else below, and the If after this
                ' Select then recomputes it.
                Case Else
                    Select Case formcode
                        Case "27Q"
                            ' Val turns the combo's selected value into a number. A non-numeric
                            ' value reads as 0 and lands in Case Else.
                            Select Case Val(CboDeDeducteeName.SelectedValue)

                                Case 9, 10, 11
                                    If chkSurchargeCheck.Checked = True Then

                                        ' The rate depends on gCurrentFinyear, not FinY: 2% when
                                        ' it is above 2010, and 2.5% for 2010 and earlier.
                                        If gCurrentFinyear > 2010 Then
                                            OtherSC = Format(Val(txt) * 0.02, "0.00")
                                        Else
                                            OtherSC = Format(Val(txt) * 0.025, "0.00")
                                        End If

                                        ' Format rounds each result to two decimals, and the
                                        ' cesses are computed on the already rounded surcharge.
                                        ' Example: txt = 1234.57 at 2% gives a surcharge of 24.69
                                        ' (from 24.6914), then a cess of 1259.26 × 0.02 = 25.1852,
                                        ' which becomes 25.19, and a second cess of 12.59.
                                        OtherEC = Format((Val(txt) + OtherSC) * 0.02, "0.00")
                                        OtherSHEC = Format((Val(txt) + OtherSC) * 0.01, "0.00")
                                        ' On this path only the two cess boxes are written, and
                                        ' the surcharge box keeps whatever text it already held.
                                        txtOtherRateECOth.Text = OtherEC
                                        txtOtherRateSHECOth.Text = OtherSHEC

                                        ' With a surcharge in force, the surcharge and cess boxes
                                        ' and their percentage boxes are all enabled so the user
                                        ' can type in them.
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

                                    Else
                                        ' Unchecked: the surcharge is zero, its two boxes are set
                                        ' to 0 and locked, and the cess boxes stay editable.
                                        OtherSC = Val(0)
                                        OtherEC = Format((Val(txt) + OtherSC) * 0.02, "0.00")
                                        OtherSHEC = Format((Val(txt) + OtherSC) * 0.01, "0.00")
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
                                ' Any other deductee value under 27Q is handled like the unchecked
                                ' case: no surcharge, cesses on the bare amount, and the surcharge
                                ' boxes locked at 0.
                                Case Else

                                    OtherSC = Val(0)
                                    OtherEC = Format((Val(txt) + OtherSC) * 0.02, "0.00")
                                    OtherSHEC = Format((Val(txt) + OtherSC) * 0.01, "0.00")

                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC
                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)

                                    txtOtherRateECOth.Enabled = True
                                    txtOtherRateECOth.ReadOnly = False
                                    TxtECessPres.Enabled = True
                                    TxtECessPres.ReadOnly = False
                                    txtOtherRateSHECOth.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                    TxtSHECPres.Enabled = True
                                    TxtSHECPres.ReadOnly = False



                            End Select

                        ' 27EQ matches 27Q for 9, 10 and 11. It adds a separate no-surcharge case
                        ' for 8 and 12, and it zeroes and locks everything for any other value.
                        Case "27EQ"
                            Select Case Val(CboDeDeducteeName.SelectedValue)

                                Case 9, 10, 11
                                    If chkSurchargeCheck.Checked = True Then
                                        If gCurrentFinyear > 2010 Then
                                            OtherSC = Format(Val(txt) * 0.02, "0.00")
                                        Else
                                            OtherSC = Format(Val(txt) * 0.025, "0.00")
                                        End If

                                        OtherEC = Format((Val(txt) + OtherSC) * 0.02, "0.00")
                                        OtherSHEC = Format((Val(txt) + OtherSC) * 0.01, "0.00")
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

                                    Else
                                        OtherSC = Val(0)
                                        OtherEC = Format((Val(txt) + OtherSC) * 0.02, "0.00")
                                        OtherSHEC = Format((Val(txt) + OtherSC) * 0.01, "0.00")

                                        txtOtherRateSurchargeOth.Text = OtherSC
                                        txtOtherRateECOth.Text = OtherEC
                                        txtOtherRateSHECOth.Text = OtherSHEC


                                        txtOtherRateSurchargeOth.Enabled = False
                                        txtOtherRateSurchargeOth.ReadOnly = True
                                        TxtSurPres.Enabled = False
                                        TxtSurPres.ReadOnly = True

                                        txtOtherRateSurchargeOth.Text = Val(0)
                                        TxtSurPres.Text = Val(0)

                                        txtOtherRateECOth.Enabled = True
                                        txtOtherRateECOth.ReadOnly = False
                                        TxtECessPres.Enabled = True
                                        TxtECessPres.ReadOnly = False

                                        txtOtherRateSHECOth.Enabled = True
                                        TxtSHECPres.ReadOnly = False
                                        TxtSHECPres.Enabled = True
                                        TxtSHECPres.ReadOnly = False
                                    End If
                                ' Values 8 and 12 ignore the check box. They get no surcharge and
                                ' cesses on the full amount, so txt = 5000 gives 100.00 and 50.00.
                                Case 8, 12
                                    OtherSC = Val(0)
                                    OtherEC = Format((Val(txt) + OtherSC) * 0.02, "0.00")
                                    OtherSHEC = Format((Val(txt) + OtherSC) * 0.01, "0.00")


                                    txtOtherRateSurchargeOth.Text = OtherSC
                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC

                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)

                                    txtOtherRateECOth.Enabled = True
                                    txtOtherRateECOth.ReadOnly = False
                                    TxtECessPres.Enabled = True
                                    TxtECessPres.ReadOnly = False

                                    txtOtherRateSHECOth.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                    TxtSHECPres.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                ' Any other value, including 0 from a blank or non-numeric
                                ' selection, sets all three amounts to 0 and shows 0 in the three
                                ' rate boxes.
                                Case Else

                                    OtherSC = Val(0)
                                    OtherEC = Val(0)
                                    OtherSHEC = Val(0)
                                    txtOtherRateSurchargeOth.Text = OtherSC
                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC
                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)
                                    ' Unlike the other deductee cases, this one also locks the
                                    ' cess boxes, so the user cannot enter a cess for this
                                    ' deductee.
                                    txtOtherRateECOth.Enabled = False
                                    txtOtherRateECOth.ReadOnly = True
                                    TxtECessPres.Enabled = False
                                    TxtECessPres.ReadOnly = True
                                    txtOtherRateSHECOth.Enabled = False
                                    TxtSHECPres.ReadOnly = True
                                    TxtSHECPres.Enabled = False
                                    TxtSHECPres.ReadOnly = True

                            End Select

                        ' Forms other than 27Q and 27EQ get zeros here, and their controls are
                        ' left untouched.
                        Case Else
                            OtherSC = Val(0)
                            OtherEC = Val(0)
                            OtherSHEC = Val(0)

                    End Select

                    ' This runs after the formcode Select, so for 24Q it replaces the zeros just
                    ' set. It applies no surcharge, whatever the check box says, and computes
                    ' unrounded cesses. Example: txt = 10000 gives 0, 200 and 100.
                    If formcode = "24Q" Then
                        OtherSC = Val(0)
                        OtherEC = (Val(txt) + OtherSC) * 0.02
                        OtherSHEC = (Val(txt) + OtherSC) * 0.01
                    End If

            End Select

        Catch ex As Exception
            ' Any exception is passed to getErrorMsg. Members assigned before the failure keep
            ' their new values, and those not yet reached keep the values from the previous call.
            getErrorMsg()
        End Try
    End Sub

End Class

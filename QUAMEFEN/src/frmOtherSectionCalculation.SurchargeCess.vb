' Computes the surcharge, education cess and secondary-and-higher education cess on an amount for
' the other-section calculation form. The results go into the shared fields OtherSC, OtherEC and
' OtherSHEC and, outside 2007 and 2008, are also copied into the form's rate text boxes. The
' branch is chosen first by FinY, then by the form code, then by the recipient type text or the
' deductee code from CboDeDeducteeName. chkSurchargeCheck and, from gCurrentFinyear 2013,
' CheckBox2 and CheckBox3 decide the surcharge rate. Wherever cess is charged it is taken on the
' amount plus surcharge, so OtherSC must be settled before OtherEC and OtherSHEC. Option Compare
' Text makes the string comparisons on formcode and txtRecptType.Text case-insensitive.
Option Compare Text

Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Reads txt through Val, picks rates by year and form, and leaves the results in OtherSC,
    ''' OtherEC and OtherSHEC; callers read those fields afterwards, since there is no return value.
    ''' In the FinY 2007 and 2008 path the figures are unrounded and no control is touched. In later
    ''' years the 27Q and 27EQ branches round through Format to two decimals and update the text
    ''' boxes and their enabled and read-only states.
    ''' </summary>
    Public Sub CalcSurECSHEC(ByVal txt As Double)
        Try
            Select Case FinY
                ' Years 2007 and 2008 use flat rates: a 10% surcharge when enabled, then 2% and 1%
                ' cess on the amount plus surcharge. For 24Q with txt 1000 and the box checked,
                ' OtherSC is 100, OtherEC 22 and OtherSHEC 11.
                Case 2007, 2008
                    If formcode = "24Q" Then

                        If chkSurchargeCheck.Checked = True Then
                            OtherSC = (Val(txt)) * 0.1
                            OtherEC = (Val(txt) + OtherSC) * 0.02
                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                        Else
                            ' Unchecked, cess still applies to the bare amount, so 1000 gives
                            ' OtherEC 20 and OtherSHEC 10.
                            OtherSC = 0.0
                            OtherEC = (Val(txt) + OtherSC) * 0.02
                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                        End If

                    Else
                        ' For other forms the recipient type picks the rate; individuals, HUFs and
                        ' the resident and non-resident personal types in this first group all
                        ' match the inner 10% list when surcharge is checked.
                        Select Case txtRecptType.Text
                            Case "Individual", "Resident Non-Corporate", "HUF", "Non-Resident", "Non-Resident HUF"
                                If chkSurchargeCheck.Checked = True Then
                                    Select Case txtRecptType.Text
                                        Case "Individual", "Resident Non-Corporate", "Domestic Company", "UTI", "Life Insurance Corporation", "HUF", "Firm", "Banking/Financial Institution", "Non-Resident", "Non-Resident HUF"
                                            OtherSC = (Val(txt)) * 0.1
                                            OtherEC = (Val(txt) + OtherSC) * 0.02
                                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                        Case "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                            ' A 2.5% surcharge on 1000 gives 25, so the cesses
                                            ' become 1025 × 0.02 = 20.5 and 1025 × 0.01 = 10.25.
                                            OtherSC = (Val(txt)) * 0.025
                                            OtherEC = (Val(txt) + OtherSC) * 0.02
                                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                        Case Else
                                            OtherSC = 0.0
                                            OtherEC = (Val(txt) + OtherSC) * 0.02
                                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                    End Select
                                Else
                                    ' Without the surcharge box the recipient type makes no
                                    ' difference; only the two cesses on the bare amount are set.
                                    OtherSC = 0.0
                                    OtherEC = (Val(txt) + OtherSC) * 0.02
                                    OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                End If
                            ' Corporate and institutional types share the same inner selection:
                            ' Domestic Company, UTI, Life Insurance Corporation, Firm and
                            ' Banking/Financial Institution take 10%, while Non-Domestic Company,
                            ' Offshore Fund and Foreign Institution take 2.5%.
                            Case "Domestic Company", "UTI", "Life Insurance Corporation", "Firm", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                If chkSurchargeCheck.Checked = True Then
                                    Select Case txtRecptType.Text
                                        Case "Individual", "Resident Non-Corporate", "Domestic Company", "UTI", "Life Insurance Corporation", "HUF", "Firm", "Banking/Financial Institution", "Non-Resident", "Non-Resident HUF"
                                            OtherSC = (Val(txt)) * 0.1
                                            OtherEC = (Val(txt) + OtherSC) * 0.02
                                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                        Case "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                            OtherSC = (Val(txt)) * 0.025
                                            OtherEC = (Val(txt) + OtherSC) * 0.02
                                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                        Case Else
                                            OtherSC = 0.0
                                            OtherEC = (Val(txt) + OtherSC) * 0.02
                                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                    End Select
                                Else
                                    OtherSC = 0.0
                                    OtherEC = (Val(txt) + OtherSC) * 0.02
                                    OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                End If
                            ' A recipient type outside both lists gets no surcharge but still pays
                            ' both cesses.
                            Case Else
                                OtherSC = 0.0
                                OtherEC = (Val(txt) + OtherSC) * 0.02
                                OtherSHEC = (Val(txt) + OtherSC) * 0.01


                        End Select
                    End If

                ' Every later year branches on the form code; only 27Q and 27EQ compute surcharge
                ' here, and 24Q is set again after this Select.
                Case Else

                    Select Case formcode
                        Case "27Q"
                            ' The combo's selected value is turned into a number with Val, so the
                            ' cases compare numeric codes; text with no leading digits yields 0
                            ' and falls into the 0, 8, 12, 13 group.
                            Select Case Val((CboDeDeducteeName.SelectedValue))
                                Case 7, 9, 10, 11
                                    If chkSurchargeCheck.Checked = True Then


                                        ' From 2013 the surcharge rate comes from two check boxes
                                        ' instead of the year. OtherSC is reset first so that with
                                        ' neither box ticked the cesses use the bare amount, and
                                        ' the surcharge box keeps whatever text it had.
                                        If gCurrentFinyear >= 2013 Then
                                            OtherSC = 0.0

                                            If CheckBox3.Checked = True Then
                                                ' SurchargeAmt1 is set together with each rate
                                                ' option and read outside this method.
                                                SurchargeAmt1 = 0.5
                                                OtherSC = (Val(txt)) * 0.05
                                                txtOtherRateSurchargeOth.Text = OtherSC
                                            End If

                                            ' CheckBox2 is tested after CheckBox3, so when both
                                            ' are ticked its 2% overwrites the 5%: for 1000,
                                            ' OtherSC ends at 20 and SurchargeAmt1 at 0.2.
                                            If CheckBox2.Checked = True Then
                                                SurchargeAmt1 = 0.2
                                                OtherSC = (Val(txt)) * 0.02
                                                txtOtherRateSurchargeOth.Text = OtherSC
                                            End If
                                        Else

                                            ' Before 2013 the year alone decides: 2011 and 2012
                                            ' use 2%, earlier years 2.5%. Format rounds to two
                                            ' decimals and its text is assigned back to OtherSC,
                                            ' e.g. 12345.67 × 0.02 = 246.9134 becomes "246.91".
                                            ' This path does not write txtOtherRateSurchargeOth.
                                            If gCurrentFinyear > 2010 Then
                                                OtherSC = Format((Val(txt)) * (0.02), "0.00")
                                            Else
                                                OtherSC = Format((Val(txt)) * (0.025), "0.00")
                                            End If

                                        End If



                                        ' Cesses are taken on the rounded surcharge: for 12345.67
                                        ' with a surcharge of 246.91 the base is 12592.58, giving
                                        ' OtherEC 251.85 and OtherSHEC 125.93.
                                        OtherEC = Format((Val(txt) + OtherSC) * 0.02, "0.00")
                                        OtherSHEC = Format((Val(txt) + OtherSC) * 0.01, "0.00")

                                        txtOtherRateECOth.Text = OtherEC
                                        txtOtherRateSHECOth.Text = OtherSHEC
                                        ' With surcharge on, the surcharge, cess and percentage
                                        ' boxes are all opened for manual editing.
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
                                        ' Surcharge off: the surcharge amount and its percentage
                                        ' box are zeroed and locked, while both cess boxes stay
                                        ' editable.
                                        OtherSC = 0.0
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
                                ' This group has one post-2013 option: CheckBox2 gives 10% with
                                ' SurchargeAmt1 0.1, and CheckBox3 is not consulted. Before 2013
                                ' the rates match the 7, 9, 10, 11 group.
                                Case 0, 8, 12, 13
                                    If chkSurchargeCheck.Checked = True Then

                                        If gCurrentFinyear >= 2013 Then
                                            OtherSC = 0.0

                                            If CheckBox2.Checked = True Then
                                                SurchargeAmt1 = 0.1

                                                OtherSC = (Val(txt)) * 0.1
                                                txtOtherRateSurchargeOth.Text = OtherSC
                                            End If

                                        Else
                                            If gCurrentFinyear > 2010 Then
                                                OtherSC = Format((Val(txt)) * (0.02), "0.00")
                                            Else
                                                OtherSC = Format((Val(txt)) * (0.025), "0.00")
                                            End If

                                        End If

                                        ' For 1000 with the 10% option: surcharge 100, base 1100,
                                        ' OtherEC 22.00 and OtherSHEC 11.00.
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
                                        ' Same zeroing and locking as the unchecked branch of the
                                        ' 7, 9, 10, 11 group.
                                        OtherSC = 0.0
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

                                ' Codes outside both groups never get surcharge, whatever
                                ' chkSurchargeCheck says, but cesses are still charged and their
                                ' boxes stay editable.
                                Case Else
                                    OtherSC = 0.0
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

                        ' 27EQ has no 2013 split; its surcharge rate depends only on whether the
                        ' year is after 2010.
                        Case "27EQ"
                            Select Case Val((CboDeDeducteeName.SelectedValue))
                                Case 9, 10, 11
                                    If chkSurchargeCheck.Checked = True Then

                                        ' Only OtherSC is set here; txtOtherRateSurchargeOth keeps
                                        ' its earlier text while the EC and SHEC boxes are
                                        ' refreshed with the rounded cesses.
                                        If gCurrentFinyear > 2010 Then
                                            OtherSC = Format((Val(txt)) * (0.02), "0.00")
                                        Else
                                            OtherSC = Format((Val(txt)) * (0.025), "0.00")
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
                                        ' Unticked, the surcharge fields end at 0 and are locked,
                                        ' and cess is charged on the bare amount.
                                        OtherSC = 0.0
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

                                ' Codes 8 and 12 ignore the surcharge check box and charge only
                                ' the two cesses on the bare amount.
                                Case 8, 12

                                    OtherSC = 0.0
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

                                ' Any other 27EQ code gets no surcharge and no cess, and all six
                                ' amount and percentage boxes are disabled so nothing can be
                                ' entered.
                                Case Else
                                    OtherSC = 0.0
                                    OtherEC = 0.0
                                    OtherSHEC = 0.0
                                    txtOtherRateSurchargeOth.Text = OtherSC
                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC
                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)

                                    txtOtherRateECOth.Enabled = False
                                    txtOtherRateECOth.ReadOnly = True
                                    TxtECessPres.Enabled = False
                                    TxtECessPres.ReadOnly = True

                                    txtOtherRateSHECOth.Enabled = False
                                    TxtSHECPres.ReadOnly = True
                                    TxtSHECPres.Enabled = False
                                    TxtSHECPres.ReadOnly = True

                            End Select

                        ' Form codes other than 27Q and 27EQ, including 24Q, clear all three
                        ' values without touching any control.
                        Case Else
                            OtherSC = 0.0
                            OtherEC = 0.0
                            OtherSHEC = 0.0
                    End Select

                    ' Runs after the form-code Select in every year except 2007 and 2008,
                    ' replacing the zeros just set for 24Q with cess on the bare amount. Surcharge
                    ' stays 0 whatever the check box says, and the values are not rounded: 1000
                    ' gives 20 and 10.
                    If formcode = "24Q" Then
                        OtherSC = 0.0
                        OtherEC = (Val(txt) + OtherSC) * 0.02
                        OtherSHEC = (Val(txt) + OtherSC) * 0.01
                    End If
            End Select

        Catch ss As Exception
            ' Any exception goes to getErrorMsg and the method returns; fields assigned before the
            ' failure keep their new values, so OtherSC can already be updated while OtherEC and
            ' OtherSHEC are not.
            Call getErrorMsg()
        End Try
    End Sub
End Class

' Computes the surcharge and the two cess amounts on a tax amount for the transaction form. The
' results go into the form's shared OtherSC, OtherEC and OtherSHEC fields. For 27Q and 27EQ
' outside 2007 and 2008, the method also writes them into the rate text boxes and locks or opens
' those boxes. The rate depends on FinY, the form code, the surcharge check box, the recipient
' type text and the selected deductee value, so all of these must be set before the call. Wherever
' cess is charged, it is 2% and 1% of the amount plus the surcharge. Option Compare Text makes
' every string match below ignore case, so "24q" picks the same branch as "24Q".
Option Compare Text

Partial Public Class frmTransactionCal
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' txt is the base tax amount. Nothing is returned, so callers read the three fields
    ''' afterwards. The 2007 and 2008 branches keep full precision. The 27Q and 27EQ branches round
    ''' each value to two decimals with Format before the next value uses it.
    ''' </summary>
    Public Sub CalcSurECSHEC(ByVal txt As Double)
        Try
            ' FinY alone chooses between the older recipient-type rules and the newer form-code
            ' rules. gCurrentFinyear is read only inside the newer rules, to pick the 27Q and 27EQ
            ' surcharge rate.
            Select Case FinY
                Case 2007, 2008
                    ' For 24Q in these years the recipient type is ignored, and the check box
                    ' alone decides between a 10% surcharge and none.
                    If formcode = "24Q" Then
                        If chkSurchargeCheck.Checked = True Then
                            ' Worked example: txt 1000 gives surcharge 100, cess (1000 + 100) *
                            ' 0.02 = 22 and higher cess 1100 * 0.01 = 11.
                            OtherSC = Val(txt) * 0.1
                            OtherEC = (Val(txt) + OtherSC) * 0.02
                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                        Else
                            ' Without a surcharge the cess falls on the bare amount, so txt 1000
                            ' gives cess 20 and higher cess 10.
                            OtherSC = 0
                            OtherEC = (Val(txt) + OtherSC) * 0.02
                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                        End If
                    Else
                        ' Other forms in these years key on the recipient type text. The outer
                        ' groups only decide whether the check box counts, and the inner Select on
                        ' the same text picks the rate. An unlisted or empty type falls to the
                        ' outer Case Else and gets cess without surcharge.
                        Select Case txtRecptType.Text
                            Case "Individual", "Resident Non-Corporate", "HUF", "Non-Resident", "Non-Resident HUF"
                                ' With the box ticked, every type listed in this group matches the
                                ' first inner case and takes 10%.
                                If chkSurchargeCheck.Checked = True Then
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
                                            OtherSC = 0
                                            OtherEC = (Val(txt) + OtherSC) * 0.02
                                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                    End Select
                                Else
                                    ' With the box unticked, these personal types pay only cess on
                                    ' the bare amount.
                                    OtherSC = 0
                                    OtherEC = (Val(txt) + OtherSC) * 0.02
                                    OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                End If
                            ' Company, firm and institution types. With the box ticked, the
                            ' resident and domestic kinds take 10%, while Non-Domestic Company,
                            ' Offshore Fund and Foreign Institution take 2.5%.
                            Case "Domestic Company", "UTI", "Life Insurance Corporation", "Firm", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                If chkSurchargeCheck.Checked = True Then
                                    Select Case txtRecptType.Text
                                        Case "Individual", "Resident Non-Corporate", "Domestic Company", "UTI", "Life Insurance Corporation", "HUF", "Firm", "Banking/Financial Institution", "Non-Resident", "Non-Resident HUF"
                                            OtherSC = Val(txt) * 0.1
                                            OtherEC = (Val(txt) + OtherSC) * 0.02
                                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                        Case "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                            ' At 2.5%, txt 1000 gives surcharge 25, cess 1025 *
                                            ' 0.02 = 20.5 and higher cess 10.25.
                                            OtherSC = Val(txt) * 0.025
                                            OtherEC = (Val(txt) + OtherSC) * 0.02
                                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                        Case Else
                                            OtherSC = 0
                                            OtherEC = (Val(txt) + OtherSC) * 0.02
                                            OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                    End Select
                                Else
                                    ' An unticked box means no surcharge for any type in this
                                    ' group, whatever its rate would have been.
                                    OtherSC = 0
                                    OtherEC = (Val(txt) + OtherSC) * 0.02
                                    OtherSHEC = (Val(txt) + OtherSC) * 0.01
                                End If
                            Case Else
                                OtherSC = 0
                                OtherEC = (Val(txt) + OtherSC) * 0.02
                                OtherSHEC = (Val(txt) + OtherSC) * 0.01
                        End Select
                    End If
                ' In every later year only 27Q and 27EQ work out values here. Other codes are
                ' zeroed, and 24Q is then recomputed after this Select.
                Case Else
                    Select Case formcode
                        Case "27Q"
                            ' The deductee is identified by the numeric value of the selected
                            ' combo item, not by its text. On 27Q, only values 9, 10 and 11 can
                            ' carry a surcharge.
                            Select Case Val(CboDeDeducteeName.SelectedValue)
                                Case 9, 10, 11
                                    If chkSurchargeCheck.Checked = True Then
                                        ' The surcharge rate drops from 2.5% to 2% only when
                                        ' gCurrentFinyear is above 2010, so 2010 itself still uses
                                        ' 2.5%.
                                        If gCurrentFinyear > 2010 Then
                                            OtherSC = Format(Val(txt) * 0.02, "0.00")
                                        Else
                                            OtherSC = Format(Val(txt) * 0.025, "0.00")
                                        End If

                                        ' Format rounds to two decimals, and the rounded surcharge
                                        ' feeds both cesses. With txt 1234.57 after 2010, the
                                        ' surcharge 24.6914 rounds to 24.69. The cess is 1259.26 *
                                        ' 0.02 = 25.1852, which rounds to 25.19, and the higher
                                        ' cess is 12.5926, which rounds to 12.59.
                                        OtherEC = Format((Val(txt) + OtherSC) * 0.02, "0.00")
                                        OtherSHEC = Format((Val(txt) + OtherSC) * 0.01, "0.00")

                                        ' The surcharge box is given the computed surcharge.
                                        ' The two cess boxes are filled too, and the surcharge
                                        ' fields are opened for the user to edit.
                                        txtOtherRateSurchargeOth.Text = OtherSC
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
                                        ' With the box unticked, the surcharge is zero and the
                                        ' cess falls on the bare amount. The surcharge amount and
                                        ' percentage boxes are set to 0 and locked, while the cess
                                        ' boxes stay editable.
                                        OtherSC = 0
                                        OtherEC = Format((Val(txt) + OtherSC) * 0.02, "0.00")
                                        OtherSHEC = Format((Val(txt) + OtherSC) * 0.01, "0.00")

                                        txtOtherRateECOth.Text = OtherEC
                                        txtOtherRateSHECOth.Text = OtherSHEC
                                        ' Val(0) writes the number 0, so the boxes show 0 rather
                                        ' than keeping an earlier surcharge.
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
                                ' Every other deductee on a 27Q form gets cess only. The surcharge
                                ' boxes are locked at 0, and the cess boxes are refreshed with
                                ' the new values here.
                                Case Else
                                    OtherSC = 0
                                    OtherEC = Format((Val(txt) + OtherSC) * 0.02, "0.00")
                                    OtherSHEC = Format((Val(txt) + OtherSC) * 0.01, "0.00")
                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC

                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)

                                    ' The cess boxes are left open so the user can adjust the
                                    ' computed cess by hand.
                                    txtOtherRateECOth.Enabled = True
                                    txtOtherRateECOth.ReadOnly = False
                                    TxtECessPres.Enabled = True
                                    TxtECessPres.ReadOnly = False
                                    txtOtherRateSHECOth.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                                    TxtSHECPres.Enabled = True
                                    TxtSHECPres.ReadOnly = False
                            End Select
                        ' 27EQ follows the 27Q rules for deductee values 9, 10 and 11. It splits
                        ' the other deductees into a cess-only group and a group with no charges
                        ' at all.
                        Case "27EQ"
                            Select Case Val(CboDeDeducteeName.SelectedValue)
                                Case 9, 10, 11
                                    ' Same rates, year test and rounding as the 27Q branch above,
                                    ' so the same worked numbers apply.
                                    If chkSurchargeCheck.Checked = True Then
                                        If gCurrentFinyear > 2010 Then
                                            OtherSC = Format(Val(txt) * 0.02, "0.00")
                                        Else
                                            OtherSC = Format(Val(txt) * 0.025, "0.00")
                                        End If

                                        OtherEC = Format((Val(txt) + OtherSC) * 0.02, "0.00")
                                        OtherSHEC = Format((Val(txt) + OtherSC) * 0.01, "0.00")

                                        txtOtherRateSurchargeOth.Text = OtherSC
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
                                        OtherSC = 0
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
                                ' Deductee values 8 and 12 pay cess but never a surcharge,
                                ' whatever the check box says.
                                Case 8, 12
                                    OtherSC = 0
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
                                ' Any other deductee value gets no surcharge or cess, and every
                                ' amount and percentage box is disabled. This includes text that
                                ' Val cannot read as a number and so returns as 0.
                                Case Else
                                    OtherSC = 0
                                    OtherEC = 0
                                    OtherSHEC = 0

                                    txtOtherRateSurchargeOth.Text = OtherSC
                                    txtOtherRateECOth.Text = OtherEC
                                    txtOtherRateSHECOth.Text = OtherSHEC
                                    txtOtherRateSurchargeOth.Enabled = False
                                    txtOtherRateSurchargeOth.ReadOnly = True
                                    TxtSurPres.Enabled = False
                                    TxtSurPres.ReadOnly = True

                                    txtOtherRateSurchargeOth.Text = Val(0)
                                    TxtSurPres.Text = Val(0)

                                    ' Unlike on 27Q, the cess boxes are locked here too, so no
                                    ' cess can be entered by hand for these deductees.
                                    txtOtherRateECOth.Enabled = False
                                    txtOtherRateECOth.ReadOnly = True
                                    TxtECessPres.Enabled = False
                                    TxtECessPres.ReadOnly = True
                                    txtOtherRateSHECOth.Enabled = False
                                    TxtSHECPres.ReadOnly = True
                                    TxtSHECPres.Enabled = False
                                    TxtSHECPres.ReadOnly = True
                            End Select
                        ' Any other form code, 24Q included, starts with all three values at zero.
                        ' This branch and the 24Q step below leave the text boxes untouched.
                        Case Else
                            OtherSC = 0
                            OtherEC = 0
                            OtherSHEC = 0
                    End Select
                    ' This step must run after the zeroing above, because it overwrites it. In
                    ' later years 24Q never takes a surcharge, whatever the check box says, and
                    ' its cess is kept unrounded. For example, txt 1234.57 gives cess 24.6914 and
                    ' higher cess 12.3457.
                    If formcode = "24Q" Then
                        OtherSC = 0
                        OtherEC = (Val(txt) + OtherSC) * 0.02
                        OtherSHEC = (Val(txt) + OtherSC) * 0.01
                    End If
            End Select
        Catch ex As Exception
            ' Any exception is passed to getErrorMsg and not rethrown. Fields assigned before the
            ' failure keep their new values and later ones keep their old ones, so callers cannot
            ' tell a failed run from a finished one.
            getErrorMsg()
        End Try
    End Sub
End Class

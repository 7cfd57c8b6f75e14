' Works out a surcharge and two cesses on a tax amount and stores them in the form's OtherSC,
' OtherEC and OtherSHEC fields. For form codes 27Q and 27EQ outside 2007 and 2008, it also fills
' or clears the matching rate text boxes and decides which of them the user may edit. The rates
' depend on FinY (2007 and 2008 against every other year), formcode, the surcharge check box, and
' either the recipient type in txtRecptType or the numeric value behind CboDeDeducteeName.
' Wherever cess is charged, OtherEC is 2% and OtherSHEC 1% of the amount plus the surcharge, so
' each branch sets OtherSC first. Option Compare Text makes every string Case below ignore letter
' case, so "24q" matches "24Q".
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports DataAccessLayer.DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.Localization

Partial Public Class frmTransactionCalRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' txt is the base tax amount. Results exist only in the three fields and, on the later-year
    ''' 27Q and 27EQ paths, in the rate boxes, so they reflect the year, form code, recipient and
    ''' check box as they stand at the moment of the call.
    ''' </summary>
    Public Sub CalcSurECSHEC(txt As Double)
        Try
            ' FinY picks the rate regime. 2007 and 2008 use the recipient-type text with a 10% or
            ' 2.5% surcharge and no rounding. Every other year uses the deductee value for 27Q and
            ' 27EQ, with a 2% or 2.5% surcharge rounded to two decimals, and gives no surcharge
            ' for other codes.
            Select Case FinY
                Case 2007, 2008
                    ' Only 24Q is singled out in these years; every other form code, including 27Q
                    ' and 27EQ, goes through the recipient-type rules.
                    Select Case formcode
                        Case "24Q"
                            ' Worked example: amount 10000 with the box ticked gives OtherSC 1000,
                            ' OtherEC (10000 + 1000) * 0.02 = 220 and OtherSHEC 110; with the box
                            ' clear it gives 0, 200 and 100.
                            If chkSurchargeCheck.Checked Then
                                OtherSC = ((Val(txt) * 0.1))
                                OtherEC = ((Val(txt) + OtherSC) * 0.02)
                                OtherSHEC = ((Val(txt) + OtherSC) * 0.01)
                            Else
                                OtherSC = 0
                                OtherEC = ((Val(txt) + OtherSC) * 0.02)
                                OtherSHEC = ((Val(txt) + OtherSC) * 0.01)
                            End If

                        Case Else
                            ' The two outer groups run the same inner Select, so the outer
                            ' grouping does not change the rate; the inner list the recipient type
                            ' falls in decides it. A type in neither outer list gets no surcharge
                            ' even when the box is ticked.
                            Select Case txtRecptType.Text
                                Case "Individual", "Resident Non-Corporate", "HUF", "Non-Resident", "Non-Resident HUF"
                                    If chkSurchargeCheck.Checked Then
                                        ' The recipient type is tested again here to choose
                                        ' between the 10% and the 2.5% surcharge.
                                        Select Case txtRecptType.Text
                                            Case "Individual", "Resident Non-Corporate", "Domestic Company", "UTI", "Life Insurance Corporation", "HUF", "Firm", "Banking/Financial Institution", "Non-Resident", "Non-Resident HUF"
                                                OtherSC = ((Val(txt) * 0.1))
                                                OtherEC = ((Val(txt) + OtherSC) * 0.02)
                                                OtherSHEC = ((Val(txt) + OtherSC) * 0.01)
                                            ' Recipients in this list get 2.5% instead of 10%:
                                            ' amount 10000 gives OtherSC 250, OtherEC 205 and
                                            ' OtherSHEC 102.5.
                                            Case "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                                OtherSC = ((Val(txt) * 0.025))
                                                OtherEC = ((Val(txt) + OtherSC) * 0.02)
                                                OtherSHEC = ((Val(txt) + OtherSC) * 0.01)
                                            Case Else
                                                OtherSC = 0
                                                OtherEC = ((Val(txt) + OtherSC) * 0.02)
                                                OtherSHEC = ((Val(txt) + OtherSC) * 0.01)
                                        End Select
                                    Else
                                        ' With the box clear no recipient type gets a surcharge,
                                        ' but both cesses are still charged on the bare amount.
                                        OtherSC = 0
                                        OtherEC = ((Val(txt) + OtherSC) * 0.02)
                                        OtherSHEC = ((Val(txt) + OtherSC) * 0.01)
                                    End If
                                ' Reached for corporate and institutional types; through the inner
                                ' Select the first five get 10% and the last three 2.5%.
                                Case "Domestic Company", "UTI", "Life Insurance Corporation", "Firm", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                    If chkSurchargeCheck.Checked Then
                                        Select Case txtRecptType.Text
                                            Case "Individual", "Resident Non-Corporate", "Domestic Company", "UTI", "Life Insurance Corporation", "HUF", "Firm", "Banking/Financial Institution", "Non-Resident", "Non-Resident HUF"
                                                OtherSC = ((Val(txt) * 0.1))
                                                OtherEC = ((Val(txt) + OtherSC) * 0.02)
                                                OtherSHEC = ((Val(txt) + OtherSC) * 0.01)
                                            Case "Non-Domestic Company", "Offshore Fund", "Foreign Institution"
                                                OtherSC = ((Val(txt) * 0.025))
                                                OtherEC = ((Val(txt) + OtherSC) * 0.02)
                                                OtherSHEC = ((Val(txt) + OtherSC) * 0.01)
                                            Case Else
                                                OtherSC = 0
                                                OtherEC = ((Val(txt) + OtherSC) * 0.02)
                                                OtherSHEC = ((Val(txt) + OtherSC) * 0.01)
                                        End Select
                                    Else
                                        OtherSC = 0
                                        OtherEC = ((Val(txt) + OtherSC) * 0.02)
                                        OtherSHEC = ((Val(txt) + OtherSC) * 0.01)
                                    End If
                                ' Any other recipient text, including an empty box, falls here: no
                                ' surcharge, cess on the amount alone.
                                Case Else
                                    OtherSC = 0
                                    OtherEC = ((Val(txt) + OtherSC) * 0.02)
                                    OtherSHEC = ((Val(txt) + OtherSC) * 0.01)
                            End Select

                    End Select

                ' From here Format rounds each result to two decimal places, and the 27Q and 27EQ
                ' paths also drive the rate boxes.
                Case Else
                    Select Case formcode
                        Case "27Q"
                            ' Val turns the combo box's selected value into a number; only
                            ' deductee values 9, 10 and 11 can carry a surcharge on 27Q.
                            Select Case Val(CboDeDeducteeName.SelectedValue)
                                Case 9, 10, 11
                                    If chkSurchargeCheck.Checked Then
                                        ' gCurrentFinyear, not FinY, chooses the rate here: above
                                        ' 2010 the surcharge is 2%, otherwise 2.5%.
                                        If gCurrentFinyear > 2010 Then
                                            ' Worked example at 2%: amount 12345.67 gives
                                            ' 246.9134, rounded to 246.91, and that rounded value
                                            ' feeds both cesses below.
                                            OtherSC = Format((Val(txt) * 0.02), "0.00")
                                        Else
                                            OtherSC = Format((Val(txt) * 0.025), "0.00")
                                        End If


                                        ' Continuing the example: (12345.67 + 246.91) * 0.02 =
                                        ' 251.8516 rounds to 251.85, and the 1% cess 125.9258
                                        ' rounds to 125.93.
                                        OtherEC = Format(((Val(txt) + OtherSC) * 0.02), "0.00")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * 0.01), "0.00")
                                        ' Only the two cess boxes receive computed values in this
                                        ' branch; the surcharge box is unlocked but its text is
                                        ' not written here.
                                        txtOtherRateECOth.Text = OtherEC
                                        txtOtherRateSHECOth.Text = OtherSHEC
                                        ' A ticked surcharge box makes the surcharge amount and
                                        ' percentage boxes editable alongside the cess boxes.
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
                                        ' Unticked: surcharge is zero, its two boxes show 0 and
                                        ' are locked, while the cess boxes stay editable and show
                                        ' cess on the bare amount.
                                        OtherSC = 0
                                        OtherEC = Format(((Val(txt) + OtherSC) * 0.02), "0.00")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * 0.01), "0.00")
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
                                ' Deductee values other than 9, 10 and 11 get cess but no
                                ' surcharge whatever the check box says. The cess boxes are
                                ' unlocked here, but their text is not updated from the new field
                                ' values.
                                Case Else
                                    OtherSC = 0
                                    OtherEC = Format(((Val(txt) + OtherSC) * 0.02), "0.00")
                                    OtherSHEC = Format(((Val(txt) + OtherSC) * 0.01), "0.00")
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
                            End Select

                        ' 27EQ follows the 27Q rules for values 9, 10 and 11, adds a cess-only
                        ' case for 8 and 12, and clears everything for any other value.
                        Case "27EQ"
                            Select Case Val(CboDeDeducteeName.SelectedValue)
                                Case 9, 10, 11
                                    If chkSurchargeCheck.Checked Then
                                        If gCurrentFinyear > 2010 Then
                                            OtherSC = Format((Val(txt) * 0.02), "0.00")
                                        Else
                                            OtherSC = Format((Val(txt) * 0.025), "0.00")
                                        End If

                                        OtherEC = Format(((Val(txt) + OtherSC) * 0.02), "0.00")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * 0.01), "0.00")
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
                                        OtherEC = Format(((Val(txt) + OtherSC) * 0.02), "0.00")
                                        OtherSHEC = Format(((Val(txt) + OtherSC) * 0.01), "0.00")
                                        ' The surcharge box is set from OtherSC and then to Val(0)
                                        ' a few lines down; both leave it at zero.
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
                                ' Values 8 and 12 never carry a surcharge, even with the box
                                ' ticked: amount 5000 gives 0, 100 and 50.05 rounded as "0.00"
                                ' text, i.e. 0, 100 and 50.
                                Case 8, 12
                                    OtherSC = 0
                                    OtherEC = Format(((Val(txt) + OtherSC) * 0.02), "0.00")
                                    OtherSHEC = Format(((Val(txt) + OtherSC) * 0.01), "0.00")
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
                                ' Any other deductee value on 27EQ gets no surcharge and no cess.
                                ' All amount and percentage boxes are locked and the amount boxes
                                ' set to zero, so no cess can be entered for it.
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
                                    txtOtherRateECOth.Enabled = False
                                    txtOtherRateECOth.ReadOnly = True
                                    TxtECessPres.Enabled = False
                                    TxtECessPres.ReadOnly = True

                                    txtOtherRateSHECOth.Enabled = False
                                    TxtSHECPres.ReadOnly = True
                                    TxtSHECPres.Enabled = False
                                    TxtSHECPres.ReadOnly = True
                            End Select

                        ' Form codes other than 27Q and 27EQ start at zero in these years; 24Q is
                        ' then recomputed just below.
                        Case Else
                            OtherSC = 0
                            OtherEC = 0
                            OtherSHEC = 0
                    End Select

                    ' This runs after the Select, so for 24Q in any year but 2007 and 2008 the
                    ' surcharge is forced to zero whatever the check box says. Both cesses are
                    ' charged on the amount unrounded, e.g. 5000 gives 0, 100 and 50, and no text
                    ' box is touched.
                    If formcode = "24Q" Then
                        OtherSC = 0
                        OtherEC = ((Val(txt) + OtherSC) * 0.02)
                        OtherSHEC = ((Val(txt) + OtherSC) * 0.01)
                    End If
            End Select
        Catch ex As Exception
            ' Any exception jumps here and is reported by getErrorMsg; fields and boxes assigned
            ' before the failure keep their new values, the rest keep their old ones.
            getErrorMsg()
        End Try
    End Sub


End Class

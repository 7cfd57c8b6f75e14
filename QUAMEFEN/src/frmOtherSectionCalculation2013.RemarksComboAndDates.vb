' Form helpers that keep a user-entered total non-negative, fill the remarks dropdown by form code
' and financial year, bound two date pickers to the current quarter, and give amount fields a
' shared shortcut menu. They read shared state: gCurrentFinyear, gCurrentFormCode,
' gCurrentQuarter, FinY, ObjTransaction, ChallanAmountOnLoad and ConMenu. FinY and gCurrentQuarter
' must hold the working year and quarter before the picker setup runs. Text comparison makes the
' Select Case on gCurrentFormCode case-insensitive, so "26q" matches "26Q".
Option Compare Text

Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Val yields 0 for blank or non-numeric text. A negative entry such as "-5" is rewritten to
    ''' "0" first, so the box and ObjTransaction.TotalAmtUser both end up as 0.
    ''' </summary>
    Private Sub GetFillchallanamount()
        If Val(TextBox12.Text) < 0 Then
            TextBox12.Text = "0"
        End If
        ObjTransaction.TotalAmtUser = Val(TextBox12.Text)
        ' Math.Round defaults to banker's rounding, so a load-time amount of 12.5 shows as 12 and
        ' 13.5 as 14.
        TxtChallanAmount.Text = Math.Round(Val(ChallanAmountOnLoad))
    End Sub
    ''' <summary>
    ''' The list is cleared first, so repeated calls don't duplicate items. A year before 2012 or an
    ''' unmatched form code leaves the dropdown empty. Items appear in insertion order, not
    ''' alphabetical order.
    ''' </summary>
    Sub FillRemarksCombo()
        Try
            CmbRemarks.Items.Clear()

            If gCurrentFinyear >= 2012 Then

                Select Case gCurrentFormCode

                    Case "24Q"

                        CmbRemarks.Items.Add("")
                        CmbRemarks.Items.Add("A")
                        CmbRemarks.Items.Add("B")
                        CmbRemarks.Items.Add("C")


                    Case "26Q"

                        CmbRemarks.Items.Add("")
                        CmbRemarks.Items.Add("A")
                        CmbRemarks.Items.Add("B")
                        CmbRemarks.Items.Add("C")
                        ' For 26Q in 2024 the list is "", A, B, C, D, E, S, T, U, Y, Z, R, M, N,
                        ' O, P, Q. In 2025, U is dropped because of the upper bound below.
                        If gCurrentFinyear >= 2020 Then
                            CmbRemarks.Items.Add("D")
                            CmbRemarks.Items.Add("E")
                        End If
                        CmbRemarks.Items.Add("S")
                        CmbRemarks.Items.Add("T")
                        ' True only for years 2021 through 2024 inclusive.
                        If gCurrentFinyear >= 2021 And gCurrentFinyear < 2025 Then
                            CmbRemarks.Items.Add("U")
                        End If
                        CmbRemarks.Items.Add("Y")
                        CmbRemarks.Items.Add("Z")
                        If gCurrentFinyear >= 2018 Then
                            CmbRemarks.Items.Add("R")
                        End If
                        If gCurrentFinyear >= 2020 Then
                            CmbRemarks.Items.Add("M")
                        End If
                        If gCurrentFinyear >= 2019 Then
                            CmbRemarks.Items.Add("N")
                        End If
                        If gCurrentFinyear >= 2020 Then
                            CmbRemarks.Items.Add("O")
                        End If
                        If gCurrentFinyear >= 2021 Then
                            CmbRemarks.Items.Add("P")
                            CmbRemarks.Items.Add("Q")
                        End If

                    Case "27Q"
                        CmbRemarks.Items.Add("")
                        CmbRemarks.Items.Add("A")
                        CmbRemarks.Items.Add("B")
                        CmbRemarks.Items.Add("C")
                        If gCurrentFinyear >= 2020 Then

                            CmbRemarks.Items.Add("G")
                            CmbRemarks.Items.Add("H")
                            CmbRemarks.Items.Add("I")

                            If gCurrentFinyear >= 2021 And gCurrentFinyear < 2025 Then
                                CmbRemarks.Items.Add("J")
                            End If
                            CmbRemarks.Items.Add("M")
                        End If
                        CmbRemarks.Items.Add("S")
                        If gCurrentFinyear >= 2019 Then
                            CmbRemarks.Items.Add("N")
                        End If
                        If gCurrentFinyear >= 2020 Then
                            CmbRemarks.Items.Add("O")
                        End If
                        If gCurrentFinyear >= 2024 Then
                            CmbRemarks.Items.Add("P")
                        End If
                        If gCurrentFinyear >= 2025 Then
                            CmbRemarks.Items.Add("Y")
                        End If
                    Case "27EQ"
                        ' Before 2017, 27EQ offers only the blank entry, A and B, with no C.
                        If gCurrentFinyear >= 2017 Then
                            CmbRemarks.Items.Add("")
                            CmbRemarks.Items.Add("A")
                            CmbRemarks.Items.Add("B")
                            CmbRemarks.Items.Add("C")
                        Else
                            CmbRemarks.Items.Add("")
                            CmbRemarks.Items.Add("A")
                            CmbRemarks.Items.Add("B")
                        End If

                        If gCurrentFinyear >= 2020 Then
                            CmbRemarks.Items.Add("D")
                            CmbRemarks.Items.Add("E")
                            CmbRemarks.Items.Add("F")
                            CmbRemarks.Items.Add("G")
                            CmbRemarks.Items.Add("H")
                        End If

                        If gCurrentFinyear >= 2021 And gCurrentFinyear < 2025 Then
                            CmbRemarks.Items.Add("I")
                        End If
                        If gCurrentFinyear >= 2024 Then
                            CmbRemarks.Items.Add("J")
                        End If


                End Select

            End If


        Catch ex As Exception
            ' A failure is only logged, so the dropdown may be left partly filled.
            Clslogger.LogInfo(" Error FillRemarksCombo Sub routins  FrfrmOtherSectionCalculation2013 ")
        End Try
    End Sub

    ''' <summary>
    ''' The date strings are day-first and are converted to dates implicitly, so parsing follows the
    ''' current culture's day/month order. A quarter value outside 1–4 leaves both pickers
    ''' unchanged.
    ''' </summary>
    Sub SetDTPickerMINMaxValue()
        Try
            Select Case gCurrentQuarter
                Case 1
                    ' For quarter 1 with FinY = 2023, DateTimePicker1 starts at 1/04/2023 and is
                    ' limited to 1/04/2023–30/06/2023.
                    DateTimePicker1.Value = "1/04/" & FinY & ""
                    DateTimePicker1.MinDate = "1/04/" & FinY & ""
                    DateTimePicker1.MaxDate = "30/06/" & FinY & ""

                    DateTimePicker2.Value = "1/04/" & FinY & ""
                    DateTimePicker2.MinDate = "1/04/" & FinY & ""
                    ' The start of the financial year is the lower bound for the second picker,
                    ' with an effectively open upper bound.
                    DateTimePicker2.MaxDate = "31-3-9998"

                Case 2
                    DateTimePicker1.Value = "1/07/" & FinY & ""
                    DateTimePicker1.MinDate = "1/04/" & FinY & ""
                    DateTimePicker1.MaxDate = "30/09/" & FinY & ""

                    DateTimePicker2.Value = "1/07/" & FinY & ""
                    DateTimePicker2.MinDate = "1/04/" & FinY & ""
                    DateTimePicker2.MaxDate = "31-3-9998"

                Case 3

                    DateTimePicker1.Value = "1/10/" & FinY & ""

                    DateTimePicker1.MinDate = "1/04/" & FinY & ""
                    DateTimePicker1.MaxDate = "31/12/" & FinY & ""

                    DateTimePicker2.Value = "1/10/" & FinY & ""
                    DateTimePicker2.MinDate = "1/04/" & FinY & ""
                    DateTimePicker2.MaxDate = "31-3-9998"

                Case 4

                    ' The fourth quarter falls in the next calendar year. With FinY = 2023 this
                    ' gives 1/01/2024 to 31/03/2024, while the minimum stays 1/04/2023.
                    DateTimePicker1.Value = "1/01/" & FinY + 1 & ""
                    DateTimePicker1.MinDate = "1/04/" & FinY & ""
                    DateTimePicker1.MaxDate = "31/03/" & FinY + 1 & ""
                    DateTimePicker2.Value = "1/01/" & FinY + 1 & ""
                    DateTimePicker2.MinDate = "1/04/" & FinY & ""
                    DateTimePicker2.MaxDate = "31-3-9998"
            End Select
        Catch ex As Exception
            Clslogger.LogInfo(" Error SetDTPickerMINMaxValue Sub routins  FrfrmOtherSectionCalculation2013 ")
        End Try
    End Sub

    ''' <summary>
    ''' Each listed text box gets the shared ConMenu as its right-click menu in place of the
    ''' control's standard edit menu.
    ''' </summary>
    Sub RightClickDisable()
        'RESTRICTS Changes in Transaction data
        '**************************************************************
        TxtPaymentAmt.ContextMenu = ConMenu
        TxtTDSPres.ContextMenu = ConMenu
        TxtECessPres.ContextMenu = ConMenu
        TxtSHECPres.ContextMenu = ConMenu
        TextBox12.ContextMenu = ConMenu


        ' The other-rate fields get the same menu as the transaction amount fields above.
        txtOtherRateTDSOth.ContextMenu = ConMenu
        txtOtherRateSurchargeOth.ContextMenu = ConMenu
        txtOtherRateECOth.ContextMenu = ConMenu
        txtOtherRateSHECOth.ContextMenu = ConMenu
        txtOtherRateTotalOth.ContextMenu = ConMenu
        TextBox5.ContextMenu = ConMenu
        TextBox6.ContextMenu = ConMenu
        TxtTotalValueofPurchase.ContextMenu = ConMenu

    End Sub
    
End Class

' These partial-class methods prepare inputs on a deduction entry form from shared state that is
' set elsewhere (gCurrentFinyear, gCurrentFormCode, gCurrentQuarter, FinY, ObjTransaction,
' ChallanAmountOnLoad). They keep the user-entered amount from going below zero, build the remarks
' list for the current form code and year, and limit the two date pickers to the current quarter's
' dates. They also attach one shared context menu to the input controls and wrap a leading
' numbering prefix in coloured markup. Option Compare Text makes string comparisons in this file
' case-insensitive, so a form code of "26q" still matches Case "26Q".
Option Compare Text

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Val reads only the leading numeric part and yields 0 for text that doesn't start with a
    ''' number, so "-5" is reset to "0" while "abc" already parses as 0. The challan amount shown
    ''' comes from ChallanAmountOnLoad, not from TextBox12. Math.Round uses banker's rounding, so
    ''' 10.5 becomes 10 and 11.5 becomes 12.
    ''' </summary>
    Private Sub GetFillchallanamount()

        If Val(TextBox12.Text) < 0 Then
            TextBox12.Text = "0"
        End If
        ObjTransaction.TotalAmtUser = Val(TextBox12.Text)
        TxtChallanAmount.Text = Math.Round(Val(ChallanAmountOnLoad))

    End Sub

    ''' <summary>
    ''' The list is cleared first, so calling this again rebuilds it without duplicates. Before
    ''' 2012, or for any other form code, the combo is left empty. The leading "" entry lets the
    ''' user choose no remark.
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
                    ' Items follow a fixed order, not alphabetical. For 2021 the 26Q list is "",
                    ' A, B, C, D, E, S, T, U, Y, Z, R, M, N, O, P, Q.
                    Case "26Q"
                        CmbRemarks.Items.Add("")
                        CmbRemarks.Items.Add("A")
                        CmbRemarks.Items.Add("B")
                        CmbRemarks.Items.Add("C")
                        If gCurrentFinyear >= 2020 Then
                            CmbRemarks.Items.Add("D")
                            CmbRemarks.Items.Add("E")

                        End If
                        CmbRemarks.Items.Add("S")
                        CmbRemarks.Items.Add("T")
                        ' U is offered only for the years 2021 through 2024 and drops out from
                        ' 2025.
                        If (gCurrentFinyear >= 2021) And (gCurrentFinyear < 2025) Then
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
                    ' For 27Q in 2025, J is left out while P and Y are both added, giving "", A,
                    ' B, C, G, H, I, M, S, N, O, P, Y.
                    Case "27Q"
                        CmbRemarks.Items.Add("")
                        CmbRemarks.Items.Add("A")
                        CmbRemarks.Items.Add("B")
                        CmbRemarks.Items.Add("C")
                        If gCurrentFinyear >= 2020 Then
                            CmbRemarks.Items.Add("G")
                            CmbRemarks.Items.Add("H")
                            CmbRemarks.Items.Add("I")
                            If (gCurrentFinyear >= 2021) And (gCurrentFinyear < 2025) Then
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

                    ' Before 2017 the 27EQ list has no "C". In 2024 it runs "", A, B, C, D, E, F,
                    ' G, H, I, J, and in 2025 "I" is removed while "J" stays.
                    Case "27EQ"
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
                        If (gCurrentFinyear >= 2021) And (gCurrentFinyear < 2025) Then
                            CmbRemarks.Items.Add("I")
                        End If
                        If gCurrentFinyear >= 2024 Then
                            CmbRemarks.Items.Add("J")
                        End If

                End Select
            End If

        Catch ex As Exception
            ' Any exception is only logged with a fixed message, so the combo may be left partly
            ' filled.
            Clslogger.LogInfo(" Error FillRemarksCombo Sub routins  FrfrmOtherSectionCalculation2013 ")

        End Try
    End Sub

    ''' <summary>
    ''' Each quarter gets the same lower limit on both pickers, the financial year's first day, 1
    ''' April of FinY. DateTimePicker1 ends at the quarter's last day, and DateTimePicker2 has a
    ''' far-future upper limit. Quarter values other than 1 to 4 leave the pickers unchanged. CDate
    ''' parses these strings using the current culture's date order.
    ''' </summary>
    Sub SetDTPickerMINMaxValue()
        Try
            Select Case gCurrentQuarter
                Case 1
                    DateTimePicker1.Value = CDate("1/04/" & FinY & "")
                    DateTimePicker1.MinDate = CDate("1/04/" & FinY & "")
                    DateTimePicker1.MaxDate = CDate("30/06/" & FinY & "")
                    DateTimePicker2.Value = CDate("1/04/" & FinY & "")
                    DateTimePicker2.MinDate = CDate("1/04/" & FinY & "")
                    DateTimePicker2.MaxDate = CDate("31-3-9998")
                ' With FinY 2024, quarter 2 defaults both pickers to 1 July 2024, and
                ' DateTimePicker1 ranges from 1 April to 30 September 2024.
                Case 2
                    DateTimePicker1.Value = CDate("1/07/" & FinY & "")
                    DateTimePicker1.MinDate = CDate("1/04/" & FinY & "")
                    DateTimePicker1.MaxDate = CDate("30/09/" & FinY & "")
                    DateTimePicker2.Value = CDate("1/07/" & FinY & "")
                    DateTimePicker2.MinDate = CDate("1/04/" & FinY & "")
                    DateTimePicker2.MaxDate = CDate("31-3-9998")
                Case 3
                    DateTimePicker1.Value = CDate("1/10/" & FinY & "")
                    DateTimePicker1.MinDate = CDate("1/04/" & FinY & "")
                    DateTimePicker1.MaxDate = CDate("31/12/" & FinY & "")
                    DateTimePicker2.Value = CDate("1/10/" & FinY & "")
                    DateTimePicker2.MinDate = CDate("1/04/" & FinY & "")
                    DateTimePicker2.MaxDate = CDate("31-3-9998")
                Case 4
                    ' Because + binds tighter than &, FinY + 1 is added before being joined to the
                    ' string. With FinY 2024, quarter 4 therefore defaults to 1 January 2025 and
                    ' ends DateTimePicker1 at 31 March 2025.
                    DateTimePicker1.Value = CDate("1/01/" & FinY + 1 & "")
                    DateTimePicker1.MinDate = CDate("1/04/" & FinY & "")
                    DateTimePicker1.MaxDate = CDate("31/03/" & FinY + 1 & "")
                    DateTimePicker2.Value = CDate("1/01/" & FinY + 1 & "")
                    DateTimePicker2.MinDate = CDate("1/04/" & FinY & "")
                    DateTimePicker2.MaxDate = CDate("31-3-9998")
            End Select
        Catch ex As Exception
            Clslogger.LogInfo(" Error SetDTPickerMINMaxValue Sub routins  FrfrmOtherSectionCalculation2026 ")

        End Try

    End Sub

    ''' <summary>
    ''' Every listed control is given the same ConMenu instance in place of its own context menu, so
    ''' a change to ConMenu affects all of them.
    ''' </summary>
    Sub RightClickDisable()

        TxtPaymentAmt.ContextMenu = ConMenu
        TxtTDSPres.ContextMenu = ConMenu

        TxtECessPres.ContextMenu = ConMenu

        TxtSHECPres.ContextMenu = ConMenu

        TextBox12.ContextMenu = ConMenu

        txtOtherRateTDSOth.ContextMenu = ConMenu
        txtOtherRateSurchargeOth.ContextMenu = ConMenu
        txtOtherRateECOth.ContextMenu = ConMenu
        txtOtherRateSHECOth.ContextMenu = ConMenu
        txtOtherRateTotalOth.ContextMenu = ConMenu

        TextBox5.ContextMenu = ConMenu
        TextBox6.ContextMenu = ConMenu

        TxtTotalValueofPurchase.ContextMenu = ConMenu
        CboDeDeducteeName.ContextMenu = ConMenu
    End Sub

    ''' <summary>
    ''' Blank or Nothing input, or text without a short dotted prefix, is returned unchanged. For
    ''' example, "1234. x" is not matched because \w allows at most three characters.
    ''' </summary>
    Public Function ApplyNumberStyle(ByVal sText As String, Optional ByVal color As String = "#FF0000") As String
        If sText Is Nothing OrElse String.IsNullOrWhiteSpace(sText) Then Return sText

        ' Matches: up to three word characters + dot + optional spaces at start
        Dim m = System.Text.RegularExpressions.Regex.Match(sText, "^(\w{1,3}\.\s*)(.*)$", System.Text.RegularExpressions.RegexOptions.Singleline)
        If Not m.Success Then Return sText

        Dim num = m.Groups(1).Value   ' "1. "
        Dim rest = m.Groups(2).Value

        ' Given "1. Amount", num is "1. " and rest is "Amount", so the result is "<html><b><span
        ' style='color:#FF0000;'>1. </span></b>Amount</html>". Singleline lets rest keep any line
        ' breaks.
        sText = String.Format("<html><b><span style='color:{0};'>{1}</span></b>{2}</html>",
                             color, num, rest)
        Return sText
    End Function


End Class

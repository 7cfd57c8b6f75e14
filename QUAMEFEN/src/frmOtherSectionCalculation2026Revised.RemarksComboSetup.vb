' Supporting routines for the revised other-section calculation form. They clamp the user-entered
' total to a non-negative number and restore the challan amount saved at load. They also fill the
' remarks dropdown from the current form code and financial year, limit both date pickers to the
' current quarter, and give the input boxes one shared context menu. A last helper turns a short
' leading label into red bold markup. Option Compare Text makes the string comparisons
' case-insensitive, so a form code of "26q" still matches the "26Q" case below.
Option Compare Text
Imports DataAccessLayer
Imports System.Text.RegularExpressions

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub GetFillchallanamount()
        ' Val gives 0 for text that is not numeric, so only a real negative entry is rewritten;
        ' the box and TotalAmtUser then hold the same non-negative value.
        If Val(TextBox12.Text) < 0 Then
            TextBox12.Text = "0"
        End If
        ObjTransactionRevised.TotalAmtUser = Val(TextBox12.Text)
        ' Math.Round on a Double rounds midpoints to the even number, so 2.5 becomes 2 and 3.5
        ' becomes 4.
        TxtChallanAmount.Text = Math.Round(Val(ChallanAmountOnLoad))
    End Sub
    Sub FillRemarksCombo()
        Try
            ' Clearing first lets the routine be called again without duplicating entries; for an
            ' unlisted form code or a year before 2012 the list stays empty.
            CmbRemarks.Items.Clear()

            If gCurrentFinyear < 2012 Then
                Exit Sub
            End If

            Select Case gCurrentFormCode
                Case "24Q"
                    CmbRemarks.Items.Add("")
                    CmbRemarks.Items.Add("A")
                    CmbRemarks.Items.Add("B")
                    CmbRemarks.Items.Add("C")


                ' Items are appended in the order written here; for example, 2022 yields "", A, B,
                ' C, D, E, S, T, U, Y, Z, R, M, N, O, P, Q.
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
                    ' U is offered only for years 2021 through 2024 inclusive.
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
                    ' C is offered for this form only from 2017.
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
        Catch ex As Exception
            ' Only a fixed message is logged and nothing is rethrown, so the list keeps whatever
            ' items were added before the failure.
            Clslogger.LogInfo(" Error FillRemarksCombo Sub routins  FrfrmOtherSectionCalculation2013 ")
        End Try

    End Sub
    Sub SetDTPickerMINMaxValue()
        Try
            ' The strings are written day first and are converted to dates by the current
            ' culture's parsing. A quarter other than 1 to 4 leaves both pickers unchanged. For
            ' FinY 2025 and quarter 2, the first picker starts at 1 July 2025 and is bounded by 1
            ' April 2025 and 30 September 2025.
            Select Case gCurrentQuarter
                Case 1
                    DateTimePicker1.Value = "1/04/" & FinY & ""
                    DateTimePicker1.MinDate = "1/04/" & FinY & ""
                    DateTimePicker1.MaxDate = "30/06/" & FinY & ""
                    DateTimePicker2.Value = "1/04/" & FinY & ""
                    DateTimePicker2.MinDate = "1/04/" & FinY & ""
                    ' The second picker has the same start and lower bound as the first but an
                    ' effectively open upper bound.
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
                    ' Quarter 4 covers January to March, so it uses the following calendar year; +
                    ' binds tighter than &, so the year is incremented before it is joined to the
                    ' string.
                    DateTimePicker1.Value = "1/01/" & FinY + 1 & ""
                    DateTimePicker1.MinDate = "1/04/" & FinY & ""
                    DateTimePicker1.MaxDate = "31/03/" & FinY + 1 & ""
                    DateTimePicker2.Value = "1/01/" & FinY + 1 & ""
                    DateTimePicker2.MinDate = "1/04/" & FinY & ""
                    DateTimePicker2.MaxDate = "31-3-9998"

            End Select
        Catch ex As Exception
            ' A failed assignment skips the remaining ones, and only a fixed message is logged.
            Clslogger.LogInfo(" Error SetDTPickerMINMaxValue Sub routins  FrfrmOtherSectionCalculation2026 ")

        End Try
    End Sub
    Public Sub RightClickDisable()
        ' Each listed control is given the same ConMenu instance as its context menu.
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

    Function ApplyNumberStyle(ByVal sText As String, Optional ByVal color As String = "#FF0000") As String
        If sText Is Nothing OrElse String.IsNullOrWhiteSpace(sText) Then
            Return sText
        End If

        ' The match needs one to three word characters and then a dot at the very start, plus any
        ' whitespace after it. Singleline lets the remainder take in line breaks.
        Dim match1 = Regex.Match(sText, "^(\w{1,3}\.\s*)(.*)$", RegexOptions.Singleline)

        If Not match1.Success Then
            ' Text without such a prefix, such as "Note" with no dot, is returned as it is.
            Return sText
        End If

        Dim numText = match1.Groups(1).Value
        Dim nextText = match1.Groups(2).Value


        ' For example, "12. Amount" becomes <html><b><span style='color:#FF0000;'>12.
        ' </span></b>Amount</html>, the html-prefixed form that Telerik controls render as
        ' formatted text.
        sText = $"<html><b><span style='color:{color};'>{numText}</span></b>{nextText}</html>"

        Return sText
    End Function
End Class

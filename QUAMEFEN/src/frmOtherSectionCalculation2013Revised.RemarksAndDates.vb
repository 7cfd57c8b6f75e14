' Supporting routines for the revised other-section calculation form: they recompute the remaining
' challan amount from a user-entered amount, rebuild the remarks drop-down for the current form
' code and financial year, place the two date pickers in the current quarter, and give the amount
' text boxes a shared context menu. None of the routines takes parameters. They read shared values
' such as gCurrentFinyear, gCurrentFormCode, gCurrentQuarter and FinY, so those values must be set
' before the routines are called. Option Compare Text makes the form-code Select Case match
' regardless of letter case.
Option Compare Text

Imports System.Data.SqlClient
Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Stores the user amount on ObjTransactionRevised and shows what remains of the challan amount
    ''' captured at load time.
    ''' </summary>
    Private Sub GetFillchallanamount()
        ' A negative entry is reset to "0" first, so neither the stored amount nor the subtraction
        ' ever sees a negative. Non-numeric text reads as 0 through Val.
        If Val(TextBox12.Text) < 0 Then TextBox12.Text = "0"
        ObjTransactionRevised.TotalAmtUser = Val(TextBox12.Text)
        ' For example, with ChallanAmountOnLoad 1000 and an entry of 250.456, the result is
        ' Round(749.544, 2), which is 749.54.
        TxtChallanAmount.Text = Math.Round(Val(ChallanAmountOnLoad) - Val(TextBox12.Text), 2)
    End Sub
    ''' <summary>
    ''' Rebuilds the remark codes offered for the current form and year. Items appear in the order
    ''' they are added, not alphabetically.
    ''' </summary>
    Public Sub FillRemarksCombo()
        Try
            CmbRemarks.Items.Clear()
            ' Before 2012 the list is left empty, because it was cleared just above.
            If gCurrentFinyear < 2012 Then
                Exit Sub
            End If
            ' A form code that matches none of the cases also leaves the list empty.
            Select Case gCurrentFormCode
                Case "24Q"
                    CmbRemarks.Items.Add("")
                    CmbRemarks.Items.Add("A")
                    CmbRemarks.Items.Add("B")
                    CmbRemarks.Items.Add("C")

                Case "26Q"
                    ' Add Remarks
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
                    ' For 26Q in 2022 the list is "", A, B, C, D, E, S, T, U, Y, Z, R, M, N, O.
                    ' From 2025 onward, U is no longer offered.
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


                ' For 27Q in 2025 the list is "", A, B, C, G, H, I, M, S, N, O, P, Y. J only
                ' appears from 2021 to 2024.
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
                    ' Before 2017, 27EQ offers only "", A and B. From 2020 onward, D to H follow.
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
            ' Any failure is only logged, which can leave the combo partly filled.
            Clslogger.LogInfo(" Error FillRemarksCombo Sub routins  FrfrmOtherSectionCalculation2013Revised ")
        End Try
    End Sub
    ' set min max value of dateTime picker
    Public Sub SetDTPickerMINMaxValue()
        Try
            ' The date strings are built in day/month/year order, so CDate must run under a
            ' culture that reads dates that way. A quarter other than 1 to 4 leaves the pickers
            ' unchanged.
            Select Case gCurrentQuarter
                Case 1
                    DateTimePicker1.Value = CDate("1/04/" & FinY & "")
                    DateTimePicker1.MinDate = CDate("1/04/" & FinY & "")
                    DateTimePicker1.MaxDate = CDate("30/06/" & FinY & "")
                    DateTimePicker2.Value = CDate("1/04/" & FinY & "")
                    DateTimePicker2.MinDate = CDate("1/04/" & FinY & "")
                    ' The second picker may run well past the quarter end. Only its lower bound,
                    ' the start of the financial year, is enforced.
                    DateTimePicker2.MaxDate = CDate("31-3-9998")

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
                    ' Because + binds tighter than &, FinY + 1 is added before concatenation. With
                    ' FinY 2023, the value becomes 1/01/2024, the maximum becomes 31/03/2024, and
                    ' the minimum stays 1/04/2023.
                    DateTimePicker1.Value = CDate("1/01/" & FinY + 1 & "")
                    DateTimePicker1.MinDate = CDate("1/04/" & FinY & "")
                    DateTimePicker1.MaxDate = CDate("31/03/" & FinY + 1 & "")
                    DateTimePicker2.Value = CDate("1/01/" & FinY + 1 & "")
                    DateTimePicker2.MinDate = CDate("1/04/" & FinY & "")
                    DateTimePicker2.MaxDate = CDate("31-3-9998")
            End Select
        Catch ex As Exception
            ' A parse failure, or a value falling outside the picker's range, is only logged,
            ' which can leave the pickers partly set.
            Clslogger.LogInfo(" Error SetDTPickerMINMaxValue Sub routins  FrfrmOtherSectionCalculation2013Revised ")
        End Try
    End Sub
    ''' <summary>
    ''' Replaces each listed box's default right-click edit menu with the shared ConMenu, so
    ''' right-clicking these boxes shows whatever ConMenu holds.
    ''' </summary>
    Public Sub RightClickDisable()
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
    End Sub
End Class

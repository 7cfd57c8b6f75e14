' Positions the amount controls and shows a threshold note for the chosen section on the
' other-section calculation form, based on the current form code and financial year. The one
' method first hides the note label and the LRS checkbox. It then branches on form code (26Q,
' 27EQ, 27Q, anything else) and on section to place controls and set the note text. The result
' also depends on the global form code and year, on RecptType1, on DateTimePicker1's date and on
' ObjTransaction, so those must be set before the call. Option Compare Text makes every string
' comparison here case-insensitive, the Select Case matches included.
Option Compare Text
Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Called with the section code being edited. Each call rebuilds the layout and note from
    ''' scratch rather than adjusting the previous state.
    ''' </summary>
    Private Sub ShowHide26QSectionMsg194I194A(ByVal sSection As String)
        ' Hidden first so that any branch that never sets Visible, such as "393(1)-3(iii)", leaves
        ' the note and the LRS box hidden.
        lblMsg26Q194I194A.Visible = False
        chkLRSRemittance.Visible = False

        ' The 26Q layout needs year 2019 or later. An earlier 26Q year falls through to the final
        ' Else branch.
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2019 Then
            Select Case sSection
                Case "393(1)-5(ii).D(a)"
                    TxtPaymentAmt.Location = New Point(318, 11)
                    LblAmtPayment.Location = New Point(11, 11)
                    lblMsg26Q194I194A.Location = New Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    DateTimePicker1.BringToFront()
                    ' Within this case sSection is always "393(1)-5(ii).D(a)", so IIf yields the
                    ' second text and the note reads "...from Rs. 10000 to  Rs. 40000.".
                    lblMsg26Q194I194A.Text = "Note: Monetary limit for non-deduction of tax under section " + sSection + " is increased from Rs. " & IIf(sSection = "393(1)-2(ii).D(a)", "180000 to Rs. 240000", "10000 to  Rs. 40000.")
                Case "393(1)-2(ii).D(a)"
                    TxtPaymentAmt.Location = New Point(318, 11)
                    LblAmtPayment.Location = New Point(11, 11)
                    lblMsg26Q194I194A.Location = New Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    DateTimePicker1.BringToFront()
                    lblMsg26Q194I194A.Text = "Note: Monetary limit for non-deduction of tax u/s " + sSection + " is increased to Rs. 240000 and Rs. 50000 per month."
                ' Select Case stops at the first matching case, so "393(3)-5.D(b)" is handled here
                ' and not by the next case. This branch sets no text, so the label shows whatever
                ' text it last held.
                Case "393(3)-5.D(b)"
                    LblAmtPayment.Location = New Point(11, 11)
                    lblMsg26Q194I194A.Location = New Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                Case "393(3)-5.D(a)", "393(3)-5.D(b)", "194NFT"
                    LblAmtPayment.Location = New Point(11, 11)
                    lblMsg26Q194I194A.Location = New Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    ' "Co-operative Society" (in any letter case) gives the 3 crore note. Any
                    ' other receipt type, including an empty one, gives 1 crore.
                    Select Case RecptType1
                        Case "Co-operative Society"
                            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
                        Case Else
                            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                    End Select
                Case "393(1)-8(v)"
                    TxtPaymentAmt.Location = New Point(318, 11)
                    LblAmtPayment.Location = New Point(11, 11)
                    lblMsg26Q194I194A.Location = New Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    lblMsg26Q194I194A.Text = "Note: Only amount of payment in excess of Rs. 5 lakh"
                Case "393(1)-8(ii)"
                    TxtPaymentAmt.Location = New Point(318, 11)
                    LblAmtPayment.Location = New Point(11, 11)
                    lblMsg26Q194I194A.Location = New Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    lblMsg26Q194I194A.Text = "Note: Only amount of payment in excess of Rs. 50 lakh"
                ' Only the payment box moves, to x=370 from 2022 and x=318 before that. The note
                ' stays hidden from the reset at the top.
                Case "393(1)-3(iii)"
                    If gCurrentFinyear >= 2022 Then
                        TxtPaymentAmt.Location = New Point(370, 11)
                    Else
                        TxtPaymentAmt.Location = New Point(318, 11)
                    End If
                ' Unlisted 26Q sections return to the default box position with an empty, hidden
                ' note.
                Case Else
                    TxtPaymentAmt.Location = New Point(318, 11)
                    lblMsg26Q194I194A.Visible = False
                    lblMsg26Q194I194A.Text = ""
            End Select
        ElseIf gCurrentFormCode = "27EQ" And gCurrentFinyear >= 2020 Then
            TxtTotalValueofPurchase.Location = New Point(218, 11)
            Lbl25.Location = New Point(11, 11)
            TxtPaymentAmt.Location = New Point(218, 56)
            LblAmtPayment.Location = New Point(11, 56)
            Lbl3.BringToFront()
            Select Case sSection
                Case "1088", "1089", "1086", "394(1)-8.D(a)", "394(1)-8.D(b)", "394(1)-7.D(a)"
                    ' The checkbox appears only for year 2023 or later, a date on or after 1 Oct
                    ' 2023, and section "1088" or "394(1)-8.D(a)". Its tick is loaded from
                    ' ObjTransaction.LRSRemittance. Otherwise the note moves left to x=11, into
                    ' the checkbox's place.
                    If gCurrentFinyear >= 2023 And ((DateTimePicker1.Value >= "01-Oct-2023") = True) And (sSection = "1088" Or sSection = "394(1)-8.D(a)") Then
                        lblMsg26Q194I194A.Text = "Note: Remittance under LRS is in excess of Rs. 7 lakh"
                        lblMsg26Q194I194A.Location = New Point(50, 76)
                        chkLRSRemittance.Location = New Point(11, 76)
                        chkLRSRemittance.Checked = ObjTransaction.LRSRemittance
                        chkLRSRemittance.Visible = True
                        lblMsg26Q194I194A.Visible = True
                        chkLRSRemittance.BringToFront()
                    Else
                        lblMsg26Q194I194A.Text = "Note: Remittance under LRS is less than or equal to Rs. 7 lakh"
                        lblMsg26Q194I194A.Location = New Point(11, 76)
                        chkLRSRemittance.Visible = False
                        lblMsg26Q194I194A.Visible = True

                    End If

                    ' This overrides the text set above. For example, "1086" in year 2025 first
                    ' gets the "less than or equal to Rs. 7 lakh" text and no checkbox, and then
                    ' gets the 10 lakh text.
                    If gCurrentFinyear >= 2025 And (sSection = "1088" Or sSection = "1086" Or sSection = "394(1)-8.D(a)" Or sSection = "394(1)-7.D(a)") Then
                        lblMsg26Q194I194A.Text = "Note: Remittance under LRS is in excess of Rs. 10 lakh"
                    End If
                    ' Processes queued window messages before the note is made visible again.
                    Application.DoEvents()
                    lblMsg26Q194I194A.Visible = True

                ' "R" uses the shared 27EQ layout from above and only sets the note.
                Case "R"
                    lblMsg26Q194I194A.Text = "Note: Consideration received in excess of Rs.50 lacs"
                    lblMsg26Q194I194A.Visible = True
                ' Repeats the layout already applied at the start of the 27EQ branch, then hides
                ' and clears the note.
                Case Else
                    TxtPaymentAmt.Location = New Point(218, 56)
                    LblAmtPayment.Location = New Point(11, 56)
                    TxtTotalValueofPurchase.Location = New Point(218, 11)
                    Lbl25.Location = New Point(11, 11)
                    lblMsg26Q194I194A.Visible = False
                    lblMsg26Q194I194A.Text = ""
            End Select
        ElseIf gCurrentFormCode = "27Q" And gCurrentFinyear >= 2019 Then
            Select Case sSection
                ' As in 26Q, the first match wins, so this section always gets the 1 crore note
                ' whatever RecptType1 holds.
                Case "393(3)-5.D(b)"
                    lblMsg26Q194I194A.Visible = True
                    lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                Case "393(3)-5.D(a)", "393(3)-5.D(b)", "194NFT"
                    lblMsg26Q194I194A.Visible = True
                    Select Case RecptType1
                        Case "Co-operative Society"
                            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 3crore"
                        Case Else
                            lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                    End Select
                Case Else
                    lblMsg26Q194I194A.Visible = False
                    lblMsg26Q194I194A.Text = ""
            End Select
        Else
            ' Clears the text but later sets Visible to True, so the label ends visible and empty
            ' at (11,32).
            lblMsg26Q194I194A.Visible = False
            lblMsg26Q194I194A.Text = ""
            TxtPaymentAmt.Location = New Point(318, 11)
            LblAmtPayment.Location = New Point(11, 11)
            lblMsg26Q194I194A.Location = New Point(11, 32)
            lblMsg26Q194I194A.Visible = True
            Lbl3.BringToFront()
            DateTimePicker1.BringToFront()
        End If
    End Sub

End Class

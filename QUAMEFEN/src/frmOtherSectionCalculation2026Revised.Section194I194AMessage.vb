' Shows or hides a note label under the payment amount, sets its threshold text and lays out the
' nearby amount, purchase and date fields for the chosen section. It picks a branch by the current
' form code, financial year, section code and, for some sections, the receiver type in RecptType1.
' For form 27EQ it may also show chkLRSRemittance, loaded from ObjTransactionRevised. Option
' Compare Text makes every string match here, including the Select Case labels, ignore case.
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The note label and chkLRSRemittance are hidden first, and each branch decides whether to
    ''' show them. Controls a branch does not move keep the positions an earlier call gave them.
    ''' </summary>
    Private Sub ShowHide26QSectionMsg194I194A(ByVal sSection As String)
        lblMsg26Q194I194A.Visible = False
        chkLRSRemittance.Visible = False
        ' Each form code has its own starting year; any other form or an earlier year falls to the
        ' final Else.
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2019 Then
            Select Case sSection
                Case "393(1)-5(ii).D(a)"
                    TxtPaymentAmt.Location = New Point(318, 11)
                    LblAmtPayment.Location = New Point(11, 11)
                    lblMsg26Q194I194A.Location = New Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    DateTimePicker1.BringToFront()
                    ' In this branch sSection is always "393(1)-5(ii).D(a)", so the IIf test is
                    ' false and the note ends "10000 to  Rs. 40000.".
                    lblMsg26Q194I194A.Text = "Note: Monetary limit for non-deduction of tax under section " & sSection & " is increased from Rs. " & IIf(sSection = "393(1)-2(ii).D(a)", "180000 to Rs. 240000", "10000 to  Rs. 40000.")
                Case "393(1)-2(ii).D(a)"
                    TxtPaymentAmt.Location = New Point(318, 11)
                    LblAmtPayment.Location = New Point(11, 11)
                    lblMsg26Q194I194A.Location = New Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    DateTimePicker1.BringToFront()
                    lblMsg26Q194I194A.Text = "Note: Monetary limit for non-deduction of tax u/s " & sSection & " is increased to Rs. 240000 and Rs. 50000 per month."

                ' The label is shown here, but its text is not set, so it keeps whatever an
                ' earlier call left in it.
                Case "393(3)-5.D(b)"
                    LblAmtPayment.Location = New Point(11, 11)
                    lblMsg26Q194I194A.Location = New Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()

                ' Select Case runs only the first matching label, so "393(3)-5.D(b)" is taken by
                ' the case above; this branch is reached only for "393(3)-5.D(a)" and "194NFT".
                Case "393(3)-5.D(a)", "393(3)-5.D(b)", "194NFT" 'Added on 08072025
                    LblAmtPayment.Location = New Point(11, 11)
                    lblMsg26Q194I194A.Location = New Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    ' The limit depends on the receiver type: "Co-operative Society" gets the 3
                    ' crore note, and every other type, including an empty one, gets 1 crore.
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

                Case "393(1)-3(iii)"
                    ' From financial year 2022 the amount box moves to x 370 instead of 318; the
                    ' note label stays hidden from the reset at the top.
                    If gCurrentFinyear >= 2022 Then
                        TxtPaymentAmt.Location = New Point(370, 11)
                    Else
                        TxtPaymentAmt.Location = New Point(318, 11)
                    End If
                Case Else
                    TxtPaymentAmt.Location = New Point(318, 11)
                    lblMsg26Q194I194A.Visible = False
                    lblMsg26Q194I194A.Text = ""
            End Select
        ElseIf gCurrentFormCode = "27EQ" And gCurrentFinyear >= 2020 Then
            ' For 27EQ the purchase value goes on the first row and the payment amount on a second
            ' row at y 56, whatever the section, so the note and checkbox can sit at y 76 below
            ' them.
            TxtTotalValueofPurchase.Location = New Point(218, 11)
            Lbl25.Location = New Point(11, 11)
            TxtPaymentAmt.Location = New Point(218, 56)
            LblAmtPayment.Location = New Point(11, 56)
            Lbl3.BringToFront()

            Select Case sSection
                Case "1088", "1089", "1086", "394(1)-8.D(a)", "394(1)-8.D(b)", "394(1)-7.D(a)"
                    ' The checkbox appears only for 1088 or 394(1)-8.D(a), from year 2023, when
                    ' the picked date is on or after 1 Oct 2023; the string is converted to a date
                    ' for the comparison.
                    If (gCurrentFinyear >= 2023 And DateTimePicker1.Value >= "01-Oct-2023") And (sSection = "1088" Or sSection = "394(1)-8.D(a)") Then
                        lblMsg26Q194I194A.Text = "Note: Remittance under LRS is in excess of Rs. 7 lakh"
                        lblMsg26Q194I194A.Location = New Point(50, 76)
                        chkLRSRemittance.Location = New Point(11, 76)
                        ' The checkbox state is reloaded from the transaction each time it is
                        ' shown, so a tick not yet written back to ObjTransactionRevised is
                        ' replaced.
                        chkLRSRemittance.Checked = ObjTransactionRevised.LRSRemittance
                        chkLRSRemittance.Visible = True
                        lblMsg26Q194I194A.Visible = True
                        chkLRSRemittance.BringToFront()
                    Else
                        lblMsg26Q194I194A.Text = "Note: Remittance under LRS is less than or equal to Rs. 7 lakh"
                        lblMsg26Q194I194A.Location = New Point(11, 76)
                        chkLRSRemittance.Visible = False
                        lblMsg26Q194I194A.Visible = True
                    End If
                    ' This runs after either branch above. For example, section "1086" in year
                    ' 2025 first gets the "less than or equal to Rs. 7 lakh" text, which this line
                    ' then replaces with the 10 lakh note; the checkbox stays hidden.
                    If gCurrentFinyear >= 2025 And (sSection = "1088" Or sSection = "1086" Or sSection = "394(1)-8.D(a)" Or sSection = "394(1)-7.D(a)") Then 'changes done on 3 feb 2025
                        lblMsg26Q194I194A.Text = "Note: Remittance under LRS is in excess of Rs. 10 lakh"
                    End If
                    ' Pending window messages are processed before the label is shown again.
                    Application.DoEvents()
                    lblMsg26Q194I194A.Visible = True
                ' Only the text and visibility change; the label keeps the position an earlier
                ' call gave it.
                Case "R"
                    lblMsg26Q194I194A.Text = "Note: Consideration received in excess of Rs.50 lacs"
                    lblMsg26Q194I194A.Visible = True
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
                Case "393(3)-5.D(b)"
                    lblMsg26Q194I194A.Visible = True
                    lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"

                ' As with 26Q, "393(3)-5.D(b)" is caught by the case above and always gets the 1
                ' crore note, whatever the receiver type.
                Case "393(3)-5.D(a)", "393(3)-5.D(b)", "194NFT" 'Added on 08072025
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
            ' Here only the note is cleared; the field positions from an earlier call are left as
            ' they were.
            lblMsg26Q194I194A.Visible = False
            lblMsg26Q194I194A.Text = ""
        End If
    End Sub
End Class

' Partial form logic for a transaction-entry screen that keeps flags on the shared ObjTransaction,
' fills in the last certificate number on record, and adjusts labels and layout for the selected
' section. The toggle and checkbox handlers store their values on ObjTransaction and then call
' other handlers, so dependent fields are recalculated. Nearly every path depends on the global
' financial year and form code, and the LoadType1 and IsFormShown flags keep handlers from acting
' while the form is still loading. With Option Compare Text, string comparisons such as the
' section Select Case and the Co-operative Society check ignore case.
Option Compare Text

Imports QUAMEFEN.modCommon
Imports DataAccessLayer

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' The flag is stored only for 27Q or 27EQ from financial year 2023 onward, but
    ''' SetHideBtnOtherSelectOption is still called with an empty string for any form or year once
    ''' the form is shown.
    ''' </summary>
    Private Sub IsNewRegime27Q_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles IsNewRegime27Q.ToggleStateChanged
        If IsFormShown Then
            If (gCurrentFinyear >= 2023 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "27EQ")) Then
                ObjTransaction.IsNewRegime27Q = IsNewRegime27Q.Checked
            End If
            SetHideBtnOtherSelectOption("")
        End If
    End Sub

    ''' <summary>
    ''' Works only for a new transaction outside a load. It fills txtCertificateno197 directly and
    ''' returns nothing.
    ''' </summary>
    Private Sub GetCertificateNumber()


        If Newtransation = False Then Exit Sub
        If LoadType1 = True Then Exit Sub


        ' Any exception while reading the combos ends the lookup silently, so the certificate box
        ' keeps its old text.
        Try
            If cmbOtherSectionCode.Text.Trim.Length = 0 Then Exit Sub

            ' Convert.ToString of an unresolved binding gives the DataRowView type name rather
            ' than a key, so no usable deductee id exists yet.
            If Convert.ToString(CboDeducteeCode.SelectedValue) = "System.Data.DataRowView" Then Exit Sub
            If Convert.ToString(CboDeducteeCode.SelectedValue) = "" Then Exit Sub


        Catch ex As Exception
            Exit Sub
        End Try

        ' The trimmed, upper-cased section text decides whether to look the number up. Codes
        ' outside this list leave the box unchanged. The query below filters on SelectedValue, not
        ' on Text.
        Select Case cmbOtherSectionCode.Text.Trim.ToUpper
            Case "192", "193", "194", "194A", "194C", "194D", "194G", "194H",
              "194I", "194J", "194LA", "195", "A", "B", "C", "D", "E", "F", "G",
              "H", "I", "J", "K"


                Dim strSQLGetLastCertificate As String = ""
                ' The query finds the most recent row by DateAmountPaid for the same organisation,
                ' financial year, deductee and section. Only quarters up to the current one count,
                ' and only payments dated on or before the picker date. For example, with
                ' gCurrentQuarter = 3, rows from quarters 1 to 3 qualify.
                strSQLGetLastCertificate = "Select TOP 1 CertificateNo From DeducteeTransactions2013 Where Orgid = '" & Replace(Convert.ToString(My.Settings.gCurrentOrgID), "'", "''") & "' AND Finyear = " & gCurrentFinyear & " AND " _
                                         & "DeducteeId = '" & Replace(Convert.ToString(CboDeducteeCode.SelectedValue), "'", "''") & "' AND SectionCode = '" & Replace(Convert.ToString(cmbOtherSectionCode.SelectedValue), "'", "''") & "' AND " _
                                         & "DDqtr <= " & gCurrentQuarter & " AND DateAmountPaid <= CONVERT(datetime, '" & Format(DateValue(DateTimePicker1.Value), "dd/MMM/yyyy") & "', 120) Order By DateAmountPaid DESC"

                ' The scalar result overwrites the text box, which replaces anything the user
                ' typed there earlier.
                strSQLGetLastCertificate = ClsDLDataManager.GetScalarValue(strSQLGetLastCertificate)
                txtCertificateno197.Text = strSQLGetLastCertificate
        End Select

    End Sub

    Private Sub TxtTotalValueofPurchase_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTotalValueofPurchase.KeyPress
        DecimalValidanx(sender, e)
    End Sub

    ''' <summary>
    ''' Only 26Q from financial year 2025 reacts. The caption and IsThreshHold (1 for checked, 0 for
    ''' unchecked) follow the box.
    ''' </summary>
    Private Sub threshLimit_CheckedChanged(sender As Object, e As EventArgs) Handles threshLimit.CheckedChanged

        If LoadType1 = True Then Exit Sub

        If gCurrentFinyear >= 2025 And gCurrentFormCode = "26Q" Then
            If (threshLimit.Checked = True) Then
                threshLimit.Text = "Payment/Credit exceed threshold limit (Yes)"
                ObjTransaction.IsThreshHold = 1
            Else
                threshLimit.Text = "Payment/Credit exceed threshold limit (No)"
                ObjTransaction.IsThreshHold = 0
            End If
            ' The section-change handler runs again, so any values that depend on the threshold
            ' flag are refreshed.
            cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The note label is hidden first. Any branch that does not set it visible, such as 194IA,
    ''' leaves it hidden.
    ''' </summary>
    Private Sub ShowHide26QSectionMsg194I194A(ByVal sSection As String)

        lblMsg26Q194I194A.Visible = False
        If gCurrentFormCode = "26Q" And gCurrentFinyear >= 2019 Then
            Select Case sSection
                Case "194A"
                    TxtPaymentAmt.Location = New System.Drawing.Point(318, 11)
                    LblAmtPayment.Location = New System.Drawing.Point(11, 11)
                    lblMsg26Q194I194A.Location = New System.Drawing.Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    DateTimePicker1.BringToFront()
                    ' In this branch sSection is always 194A, so the IIf yields the 10000-to-40000
                    ' wording.
                    lblMsg26Q194I194A.Text = "Note: Monetary limit for non-deduction of tax under section " & sSection & " is increased from Rs. " & IIf(sSection = "194I", "180000 to Rs. 240000", "10000 to  Rs. 40000.")
                Case "194I"
                    TxtPaymentAmt.Location = New System.Drawing.Point(318, 11)
                    LblAmtPayment.Location = New System.Drawing.Point(11, 11)
                    lblMsg26Q194I194A.Location = New System.Drawing.Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    DateTimePicker1.BringToFront()
                    lblMsg26Q194I194A.Text = "Note: Monetary limit for non-deduction of tax u/s " & sSection & " is increased to Rs. 240000 and Rs. 50000 per month."

                Case "194NF"
                    LblAmtPayment.Location = New System.Drawing.Point(11, 11)
                    lblMsg26Q194I194A.Location = New System.Drawing.Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"

                Case "194N", "194NC", "194NFT"
                    LblAmtPayment.Location = New System.Drawing.Point(11, 11)
                    lblMsg26Q194I194A.Location = New System.Drawing.Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()

                    ' A Co-operative Society recipient type gets the 3 crore limit, and every
                    ' other recipient type gets 1 crore.
                    lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. " & IIf(RecptType1 = "Co-operative Society", "3crore", "1crore")

                Case "194O"
                    TxtPaymentAmt.Location = New System.Drawing.Point(318, 11)
                    LblAmtPayment.Location = New System.Drawing.Point(11, 11)
                    lblMsg26Q194I194A.Location = New System.Drawing.Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    lblMsg26Q194I194A.Text = "Note: Only amount of payment in excess of Rs. 5 lakh"
                Case "194Q"
                    TxtPaymentAmt.Location = New System.Drawing.Point(318, 11)
                    LblAmtPayment.Location = New System.Drawing.Point(11, 11)
                    lblMsg26Q194I194A.Location = New System.Drawing.Point(11, 32)
                    lblMsg26Q194I194A.Visible = True
                    Lbl3.BringToFront()
                    lblMsg26Q194I194A.Text = "Note: Only amount of payment in excess of Rs. 50 lakh"
                Case "194IA"
                    ' 194IA shows no note. Only the payment box moves, to x = 370 from financial
                    ' year 2022 onward and x = 318 before that.
                    If gCurrentFinyear < 2022 Then
                        TxtPaymentAmt.Location = New System.Drawing.Point(318, 11)

                    Else
                        TxtPaymentAmt.Location = New System.Drawing.Point(370, 11)
                    End If

                Case Else
                    'Get Default Values
                    TxtPaymentAmt.Location = New System.Drawing.Point(318, 11)
                    lblMsg26Q194I194A.Visible = False
                    lblMsg26Q194I194A.Text = ""

            End Select

        ElseIf gCurrentFormCode = "27EQ" And gCurrentFinyear >= 2020 Then


            ' For 27EQ the purchase-value field sits on the top row (y = 11) and the payment field
            ' below it (y = 56), whatever the section.
            TxtTotalValueofPurchase.Location = New System.Drawing.Point(218, 11)
            Lbl25.Location = New System.Drawing.Point(11, 11)
            TxtPaymentAmt.Location = New System.Drawing.Point(218, 56)
            LblAmtPayment.Location = New System.Drawing.Point(11, 56)
            Lbl3.BringToFront()

            Select Case sSection
                Case "O", "P", "Q" 'Remittance
                    ' The LRS checkbox appears only for section O when the picker date is on or
                    ' after the cutoff in this condition. It is loaded from
                    ' ObjTransaction.LRSRemittance, and the note moves to x = 50 so it sits beside
                    ' the checkbox.
                    If gCurrentFinyear >= 2023 And DateTimePicker1.Value >= "01-Oct-2023" And sSection = "O" Then
                        lblMsg26Q194I194A.Text = "Note: Remittance under LRS is in excess of Rs. 7 lakh"
                        lblMsg26Q194I194A.Location = New System.Drawing.Point(50, 76)
                        chkLRSRemittance.Location = New System.Drawing.Point(11, 76)
                        chkLRSRemittance.Checked() = ObjTransaction.LRSRemittance
                        chkLRSRemittance.Visible = True
                        lblMsg26Q194I194A.Visible = True
                        chkLRSRemittance.BringToFront()
                    Else
                        lblMsg26Q194I194A.Text = "Note: Remittance under LRS is less than or equal to Rs. 7 lakh"
                        lblMsg26Q194I194A.Location = New System.Drawing.Point(11, 76)
                        chkLRSRemittance.Visible = False
                        lblMsg26Q194I194A.Visible = True
                    End If

                    ' From financial year 2025 this replaces the note text for O and Q after the
                    ' branch above has run. Placement and checkbox visibility stay as that branch
                    ' set them. P keeps the 7 lakh wording.
                    If gCurrentFinyear >= 2025 And (sSection = "O" Or sSection = "Q") Then
                        lblMsg26Q194I194A.Text = "Note: Remittance under LRS is in excess of Rs. 10 lakh"

                    End If

                    ' Pending UI messages are processed before the label is made visible again.
                    Application.DoEvents()
                    lblMsg26Q194I194A.Visible = True
                Case "R" 'Consideration received
                    lblMsg26Q194I194A.Text = "Note: Consideration received in excess of Rs.50 lacs"
                    lblMsg26Q194I194A.Visible = True

                ' Any other 27EQ section restores the same field positions and hides the note.
                Case Else

                    'Get Default Values
                    TxtPaymentAmt.Location = New System.Drawing.Point(218, 56)
                    LblAmtPayment.Location = New System.Drawing.Point(11, 56)
                    TxtTotalValueofPurchase.Location = New System.Drawing.Point(218, 11)
                    Lbl25.Location = New System.Drawing.Point(11, 11)
                    lblMsg26Q194I194A.Visible = False
                    lblMsg26Q194I194A.Text = ""

            End Select
        ElseIf gCurrentFormCode = "27Q" And gCurrentFinyear >= 2019 Then
            ' For 27Q only the 194N family shows a note, using the same crore rule as 26Q. No
            ' controls are moved.
            Select Case sSection
                Case "194NF"
                    lblMsg26Q194I194A.Visible = True
                    lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. 1crore"
                Case "194N", "194NC", "194NFT"
                    lblMsg26Q194I194A.Visible = True
                    lblMsg26Q194I194A.Text = "Note: TDS will be applicable if aggregate payment exceeds Rs. " & IIf(RecptType1 = "Co-operative Society", "3crore", "1crore")
                Case Else     'Get Default Values.

                    lblMsg26Q194I194A.Visible = False
                    lblMsg26Q194I194A.Text = ""
            End Select
        Else
            'Get Default Values.

            lblMsg26Q194I194A.Visible = False
            ' Any other form code or earlier financial year clears and hides the note.
            lblMsg26Q194I194A.Text = ""
        End If


    End Sub

End Class

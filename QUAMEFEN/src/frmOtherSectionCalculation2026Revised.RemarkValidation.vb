' Validates the TDS remark picked in CmbRemarks against the transaction date, section code, form
' code, financial year, deductee PAN and TDS rate, and handles three smaller UI events on the same
' form. The SelectedIndexChanging handler reads the proposed item's text and routes it through one
' Select Case arm per remark letter. When a rule fails, it shows a message, sets e.Cancel, reloads
' the list with FillRemarksCombo and leaves; a failed rate rule instead only warns and moves focus
' to the rate box. When the handler reaches its end, it copies the combo text into
' ObjTransactionRevised.ReasonforNonDeduction. Option Compare Text makes every string comparison
' here case-insensitive, which the remark letters, PAN placeholders and section codes rely on.
Option Compare Text
Imports System.Data.SqlClient
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Imports DataAccessLayer
Partial Public Class frmOtherSectionCalculation2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs before the selection moves, so setting e.Cancel keeps the old item, and each cancelling
    ''' path also calls FillRemarksCombo. Most rejections leave at once with Exit Sub; the Y and S
    ''' rejections instead cancel and then fall through to the final assignment.
    ''' </summary>
    Public Sub CmbRemarks_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles CmbRemarks.SelectedIndexChanging
        ' An empty rate box is set to 0 first because the later Text <> 0 tests convert the text
        ' to a number, and an empty string cannot be converted.
        If txtOtherRateTDSOth.Text = "" Then txtOtherRateTDSOth.Text = 0
        Dim str As String = ""
        Try
            ' A position outside Items lands in the empty Catch and leaves str empty, which
            ' matches no Case below, so control goes straight to the final assignment.
            str = CmbRemarks.Items(e.Position).Text
        Catch ex As Exception

        End Try
        ' The remark rules apply only for financial years before 2026; from 2026 on, any remark is
        ' accepted and only recorded.
        If gCurrentFinyear < 2026 Then
            Select Case str
                Case "E"
                    ' The string literal is converted to a Date for the comparison, so an entry
                    ' dated 31-Mar-2020 is refused and one dated 01-Apr-2020 passes.
                    If DateTimePicker1.Value.Date < "01/Apr/2020" Then
                        ShowMessage("wrong option selected - It should be Applicable on and after 01-April-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        FillRemarksCombo()
                        Exit Sub
                    End If
                    ' A non-zero rate only warns and focuses the rate box; the selection is not
                    ' cancelled, but the Exit Sub also skips recording the remark at the end.
                    If txtOtherRateTDSOth.Text <> 0 Then
                        ShowMessage("No deduction is on account of payment being made to a person referred to in Board Circular no. 3 of 2002 dated 28th June, 2002 or Board Circular no. 11 of 2002 dated 22nd November, 2002 or Board Circular no. 18 of 2017 dated 28th May, 2017 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        txtOtherRateTDSOth.Focus()
                        Exit Sub
                    End If
                Case "O"
                    If DateTimePicker1.Value.Date < "01/Apr/2020" Then
                        ShowMessage("wrong option selected - It should be Applicable on and after 01-April-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        FillRemarksCombo()
                        Exit Sub
                    End If
                    ' O is accepted only for the section codes named in this test; any other code
                    ' is cancelled before the rate is looked at.
                    If cmbOtherSectionCode.Text <> "393(1)-4(ii)" And cmbOtherSectionCode.Text <> "393(1)-4(ii)" And cmbOtherSectionCode.Text <> "194LBA(c)" Then
                        ShowMessage("Please select this option in the case of Section 194LB(a)/194LB(b)/194LB(c)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        FillRemarksCombo()
                        Exit Sub
                    End If
                    If txtOtherRateTDSOth.Text <> 0 Then
                        ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        txtOtherRateTDSOth.Focus()
                        Exit Sub
                    End If
                Case "Z"
                    ' Option Compare Text lets the upper-cased text still equal the mixed-case
                    ' code 393(1)-5(ii).D(a). These two codes get only date gates, only on form
                    ' 26Q, and no rate check.
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-5(ii).D(a)" Or cmbOtherSectionCode.Text = "393(1)-1(i)" Then
                        ' Example: a 26Q entry under 393(1)-1(i) dated 31-Mar-2024 is cancelled,
                        ' while the same entry on any other form code passes.
                        If DateTimePicker1.Value < "01-Apr-2024" And cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-1(i)" And gCurrentFormCode = "26Q" Then
                            ShowMessage("Remark value ‘Z’ will be applicable to Section 194D, only on or after 1st April, 2024.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            FillRemarksCombo()
                            Exit Sub
                        End If
                        If DateTimePicker1.Value < "17-Sep-2021" And cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-5(ii).D(a)" And gCurrentFormCode = "26Q" Then
                            ShowMessage("Remark value ‘Z’ will be applicable to Section 194A, only on or after 17th September, 2021.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            FillRemarksCombo()
                            Exit Sub
                        End If
                    Else
                        ' Every other section code must be dated on or after 19-Feb-2013, must be
                        ' one of the two 393(1)-6(iii) codes and must carry a zero rate.
                        If DateTimePicker1.Value.Date < "19/Feb/2013" Then
                            ShowMessage("wrong option selected - It should be Applicable on and after 19-Feb-2013", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            FillRemarksCombo()
                            Exit Sub
                        End If
                        If cmbOtherSectionCode.Text <> "393(1)-6(iii).D(a)" And cmbOtherSectionCode.Text <> "393(1)-6(iii).D(b)" Then
                            ShowMessage("Please select this option in the case of Section " & cmbOtherSectionCode.Text, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            FillRemarksCombo()
                            Exit Sub
                        End If
                        If txtOtherRateTDSOth.Text <> 0 Then
                            ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            txtOtherRateTDSOth.Focus()
                            Exit Sub
                        End If
                    End If
                Case "O", "E"
                    Select Case CboDeducteePAN.Text
                        Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                            ShowMessage("Please Provide valid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            FillRemarksCombo()
                            e.Cancel = True
                            Exit Sub
                    End Select
                Case "C"
                    ' For 27Q under 393(2)-2, C is refused from 01-Oct-2014 onwards, before the
                    ' general date check runs.
                    If DateTimePicker1.Value >= "01-Oct-2014" And cmbOtherSectionCode.Text.Trim.ToUpper = "393(2)-2" And gCurrentFormCode = "27Q" Then
                        ShowMessage("Option C will not  be applicable on Section 194LC as on 01-Oct-2014 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If

                    If DateTimePicker1.Value.Date < "01/Apr/2010" Then
                        ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If
                    ' C is for higher-rate deduction without a PAN. A placeholder PAN accepts the
                    ' remark but returns without recording it at the end. A real PAN shows the
                    ' message and, since str is C here, the selection is cancelled.
                    Select Case CboDeducteePAN.Text
                        Case "PANNOTAVBL", "PANAPPLIED"
                            Exit Sub
                        Case "PANINVALID"
                            Exit Sub
                        Case Else
                            ShowMessage("Please select this option in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            If str <> "1071" Then
                                FillRemarksCombo()
                                e.Cancel = True
                                Exit Sub
                            End If
                    End Select

                Case "Q"
                    ' Q requires a date on or after 01-Oct-2009 and section code 393(1)-6(i).D(a);
                    ' with that code, a placeholder PAN or any positive amount in TextBox12 still
                    ' cancels it.
                    If DateTimePicker1.Value.Date < "01/OCT/2009" Then
                        ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If
                    If cmbOtherSectionCode.Text = "393(1)-6(i).D(a)" Then
                        Select Case CboDeducteePAN.Text
                            Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                                ShowMessage("Please select option C in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                FillRemarksCombo()
                                e.Cancel = True
                                Exit Sub
                        End Select
                        ' Val reads only the leading number, so empty or non-numeric text counts
                        ' as 0 and passes.
                        If Val(TextBox12.Text) > 0 Then
                            ShowMessage("Option T is for Transporter transaction where no deduction has been carried.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            FillRemarksCombo()
                            e.Cancel = True
                            Exit Sub
                        End If

                    Else
                        ShowMessage("Please select this option in the case of Transporter only ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If

                Case "Y"
                    ' Y is allowed only for the section codes in this list. Any other code shows a
                    ' section list that drops 194B and 194BB from financial year 2025, then
                    ' cancels.
                    If cmbOtherSectionCode.Text = "1029" Or cmbOtherSectionCode.Text = "393(1)-5(ii).D(a)" Or cmbOtherSectionCode.Text = "393(3)-1" Or cmbOtherSectionCode.Text = "393(3)-3" Or cmbOtherSectionCode.Text = "393(3)-1-Note 2" Or cmbOtherSectionCode.Text = "393(3)-2-Note 2" Or cmbOtherSectionCode.Text = "393(3)-2-Note 2" Or cmbOtherSectionCode.Text = "393(1)-6(i).D(a)" Or cmbOtherSectionCode.Text = "393(1)-1(i)" Or cmbOtherSectionCode.Text = "393(3)-6" Or cmbOtherSectionCode.Text = "393(3)-4" Or cmbOtherSectionCode.Text = "393(1)-1(ii)" Or cmbOtherSectionCode.Text = "393(1)-2(ii).D(a)" Or cmbOtherSectionCode.Text = "393(1)-6(iii).D(a)" Or cmbOtherSectionCode.Text = "393(1)-6(iii).D(b)" Or cmbOtherSectionCode.Text = "194LA" Or cmbOtherSectionCode.Text = "393(3)-1-Note 2" Or cmbOtherSectionCode.Text = "393(3)-2-Note 2" Or cmbOtherSectionCode.Text = "393(1)-8(iv)-Note 6" Or cmbOtherSectionCode.Text = "393(1)-8(vi)-Note 6" Or cmbOtherSectionCode.Text = "393(3)-7" Then

                        ' From financial year 2025, the two 393(3) codes in this test are refused
                        ' even though the list above admits them.
                        If gCurrentFinyear >= 2025 And (cmbOtherSectionCode.Text = "393(3)-1" Or cmbOtherSectionCode.Text = "393(3)-3") Then
                            ShowMessage("Remark 'Y' will no longer apply for section codes 194B (94B) and 194BB (4BB).", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            FillRemarksCombo()
                            e.Cancel = True
                            Exit Sub
                        ElseIf txtOtherRateTDSOth.Text <> 0 Then
                            ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            txtOtherRateTDSOth.Focus()
                            Exit Sub
                        End If
                    Else
                        If gCurrentFinyear < 2025 Then
                            ShowMessage("Please select this option in the case of Section 194, 194A, 194B, 194BB, 194BP, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194BP, 194RP, 194SP", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Else
                            ShowMessage("Please select this option in the case of Section 194, 194A, 194BP, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194BP, 194RP, 194SP", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        End If

                        ' No Exit Sub follows this cancel, so control falls through to the final
                        ' assignment.
                        FillRemarksCombo()
                        e.Cancel = True
                        CmbRemarks.Focus()
                    End If
                Case "S"
                    If DateTimePicker1.Value.Date < "01/Jul/2012" Then
                        ShowMessage("wrong option selected - It should be Applicable on and after 01-July-2012", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If
                    ' For financial year 2011 and earlier, only the date rule applies to S.
                    If gCurrentFinyear > 2011 Then
                        Select Case gCurrentFormCode
                            Case "26Q", "27Q"
                                ' On 26Q and 27Q, S needs one of these four section codes and a
                                ' rate that Val reads as not above zero; on any other form, S is
                                ' always refused.
                                If (cmbOtherSectionCode.Text = "393(1)-6(iii).D(a)" Or cmbOtherSectionCode.Text = "393(1)-6(iii).D(b)" Or cmbOtherSectionCode.Text = "393(2)-17" Or cmbOtherSectionCode.Text = "393(1)-8(ii)") Then
                                    If Val(txtOtherRateTDSOth.Text) > 0 Then
                                        ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                        FillRemarksCombo()
                                        e.Cancel = True
                                        Exit Sub
                                    End If
                                Else
                                    ShowMessage("Please select this option in the case of Section 194J,195 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                    FillRemarksCombo()
                                    e.Cancel = True
                                    CmbRemarks.Focus()
                                End If
                            Case Else
                                ShowMessage("Please select this option in the case of Section 194J,195 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                                FillRemarksCombo()
                                e.Cancel = True
                                CmbRemarks.Focus()
                        End Select
                    End If
                Case "F", "G"
                    ' F and G pass every check and tick chkWhetherLibleTDS.
                    chkWhetherLibleTDS.Checked = True
            End Select
        End If
        ' Reached only when no branch above left with Exit Sub, which includes the cancelled Y and
        ' S paths. The value comes from the control's Text, not from str.
        ObjTransactionRevised.ReasonforNonDeduction = CmbRemarks.Text
    End Sub

    Private Sub btn194NApplicability_Click(sender As Object, e As EventArgs) Handles btn194NApplicability.Click
        ' The dialog is shown modally, and its result is not read here.
        Dim newFrm As New frmVerify194NApplicability
        ' The PAN shown in the box, empty when none is chosen; the dialog then asks for it.
        newFrm.ClientPAN = CboDeducteePAN.Text
        ' Only the PAN is carried over; the phone field is always passed empty.
        newFrm.ClientPh = ""
        newFrm.ShowDialog()
    End Sub

    Private Sub CboDeDeducteeName_VisualListItemFormatting(sender As Object, args As VisualItemFormattingEventArgs) Handles CboDeDeducteeName.VisualListItemFormatting
        ' Copies each visual item's own text into its tooltip, so long deductee names can be read
        ' in full on hover.
        CType(args.VisualItem, RadItem).ToolTipText = CType(args.VisualItem, RadItem).Text
        ' The flag is set every time any item is formatted, not only when the selection changes.
        cmboChangesReflacted = True
    End Sub

    Private Sub btnInfo_Click(sender As Object, e As EventArgs) Handles btnInfo.Click
        ' Acts only when StopshowingTooltip is True; the label text goes through SetWidth before
        ' tl.Show receives it together with btnInfo and 4000.
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(lblTCSDropCap.Text), btnInfo, 4000)
        End If
    End Sub

End Class

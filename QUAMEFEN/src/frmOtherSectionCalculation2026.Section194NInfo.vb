' Validates the "reason for non-deduction" remark a user picks on the other-section TDS form and
' then records it on the shared transaction object. The remark handler checks the picked code
' against the deduction date, the section code, the form code, the deductee PAN and the TDS rate.
' A bad pick sets e.Cancel and calls FillRemarksCombo, while a nonzero-rate warning only moves
' focus to the rate box. Three small handlers open a modal PAN dialog, set tooltips on deductee
' names and show an info tooltip. Option Compare Text makes every "=" and Select Case string match
' in this file case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports LicenseModule
Imports System.Net.Http
Imports Newtonsoft.Json
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls.UI

Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs before the remark combo moves to a new item, so setting e.Cancel keeps the old item.
    ''' Validation applies only when LoadType1 is False and the financial year is before 2026. Each
    ''' failed check shows a message and usually calls FillRemarksCombo and exits. Paths that do not
    ''' exit early reach the assignment to ObjTransaction at the end.
    ''' </summary>
    Public Sub CmbRemarks_SelectedIndexChanging(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles CmbRemarks.SelectedIndexChanging


        ' While LoadType1 is True the handler returns at once, so neither the checks nor the
        ' ObjTransaction assignment happen.
        If LoadType1 = True Then
            Exit Sub
        End If

        ' An empty rate becomes "0" so the CDbl calls below do not fail on empty text; non-numeric
        ' text is not handled here.
        If txtOtherRateTDSOth.Text = "" Then txtOtherRateTDSOth.Text = 0
        Dim RemarkNew As String = ""


        ' If e.Position is not a valid index, the exception is swallowed and RemarkNew stays "",
        ' which matches no Case below.
        Try
            RemarkNew = CmbRemarks.Items(e.Position).Text
        Catch ex As Exception

        End Try

        ' From financial year 2026 onward no remark is checked at all; only the final assignment
        ' runs.
        If gCurrentFinyear < 2026 Then
            Select Case RemarkNew
                Case "E"
                    ' "E" is refused for deduction dates before 1 April 2020; only the date part
                    ' is compared, so a time of day does not matter.
                    If DateTimePicker1.Value.Date < CDate("01/Apr/2020") Then
                        Call ShowMessage("wrong option selected - It should be Applicable on and after 01-April-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Call FillRemarksCombo()
                        Exit Sub
                    End If
                    ' A nonzero rate only warns and focuses the rate box without setting e.Cancel,
                    ' so the "E" selection still goes through.
                    If CDbl(txtOtherRateTDSOth.Text) <> CDbl(0) Then
                        Call ShowMessage("No deduction is on account of payment being made to a person referred to in Board Circular no. 3 of 2002 dated 28th June, 2002 or Board Circular no. 11 of 2002 dated 22nd November, 2002 or Board Circular no. 18 of 2017 dated 28th May, 2017 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        txtOtherRateTDSOth.Focus()
                        Exit Sub
                    End If


                ' "O" needs a date on or after 1 April 2020, one of the listed section codes, and
                ' a zero rate. Only the rate check leaves the selection in place.
                Case "O"
                    If DateTimePicker1.Value.Date < CDate("01/Apr/2020") Then
                        Call ShowMessage("wrong option selected - It should be Applicable on and after 01-April-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Call FillRemarksCombo()
                        Exit Sub
                    End If

                    If (cmbOtherSectionCode.Text <> "393(1)-4(ii)" And cmbOtherSectionCode.Text <> "393(1)-4(ii)" And cmbOtherSectionCode.Text <> "194LBA(c)") Then
                        Call ShowMessage("Please select this option in the case of Section 194LB(a)/194LB(b)/194LB(c)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        Call FillRemarksCombo()
                        Exit Sub
                    End If

                    If CDbl(txtOtherRateTDSOth.Text) <> CDbl(0) Then
                        Call ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        txtOtherRateTDSOth.Focus()
                        Exit Sub
                    End If

                ' For "Z" the two listed section codes get date limits only on form 26Q. Any other
                ' section code takes the Else branch, which checks the date, the section and the
                ' rate.
                Case "Z" ''Exempted under section 197
                    If cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-5(ii).D(a)" Or cmbOtherSectionCode.Text = "393(1)-1(i)" Then
                        ' This compares the full DateTimePicker value, time included, unlike the
                        ' .Date checks elsewhere. With Option Compare Text, ToUpper does not
                        ' change the result of the match.
                        If DateTimePicker1.Value < CDate("01-Apr-2024") And cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-1(i)" And gCurrentFormCode = "26Q" Then
                            ShowMessage("Remark value ‘Z’ will be applicable to Section 194D, only on or after 1st April, 2024.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            FillRemarksCombo()
                            Exit Sub
                        ElseIf DateTimePicker1.Value < CDate("17-Sep-2021") And cmbOtherSectionCode.Text.Trim.ToUpper = "393(1)-5(ii).D(a)" And gCurrentFormCode = "26Q" Then

                            ShowMessage("Remark value ‘Z’ will be applicable to Section 194A, only on or after 17th September, 2021.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            FillRemarksCombo()
                            Exit Sub
                        End If
                    Else
                        ' Outside the two special sections, "Z" needs a date on or after 19 Feb
                        ' 2013 and one of the two codes tested next.
                        If DateTimePicker1.Value.Date < CDate("19/Feb/2013") Then
                            Call ShowMessage("wrong option selected - It should be Applicable on and after 19-Feb-2013", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            Call FillRemarksCombo()
                            Exit Sub
                        End If


                        If cmbOtherSectionCode.Text <> "393(1)-6(iii).D(a)" And cmbOtherSectionCode.Text <> "393(1)-6(iii).D(b)" Then
                            Call ShowMessage("Please select this option in the case of Section " + cmbOtherSectionCode.Text, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            e.Cancel = True
                            Call FillRemarksCombo()
                            Exit Sub
                        End If

                        If CDbl(txtOtherRateTDSOth.Text) <> CDbl(0) Then
                            Call ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            txtOtherRateTDSOth.Focus()
                            Exit Sub
                        End If
                    End If

                Case "E", "O"
                    If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                        Call ShowMessage("Please Provide valid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Call FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If
                ' "C" marks a higher-rate deduction because no valid PAN was given. It is refused
                ' on form 27Q with section "393(2)-2" from 1 Oct 2014, and for any deduction dated
                ' before 1 April 2010.
                Case "C"
                    If DateTimePicker1.Value >= CDate("01-Oct-2014") And cmbOtherSectionCode.Text.Trim.ToUpper = "393(2)-2" And gCurrentFormCode = "27Q" Then
                        Call ShowMessage("Option C will not  be applicable on Section 194LC as on 01-Oct-2014 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Call FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If
                    If DateTimePicker1.Value.Date < CDate("01/Apr/2010") Then
                        Call ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Call FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If
                    ' Any of the three PAN placeholder values accepts "C" and exits before the
                    ' ObjTransaction assignment. A real PAN shows the message first.
                    Select Case CboDeducteePAN.Text
                        Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                            Exit Sub
                        Case Else
                            Call ShowMessage("Please select this option in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            ' In this branch RemarkNew is "C", which differs from "1071", so a
                            ' real PAN always leads to a cancelled selection.
                            If RemarkNew <> "1071" Then
                                Call FillRemarksCombo()
                                e.Cancel = True
                                Exit Sub
                            End If
                    End Select
                ' "Q" needs a date on or after 1 Oct 2009 and section "393(1)-6(i).D(a)". It also
                ' needs a real PAN and no positive amount in TextBox12. Any other section is
                ' refused.
                Case "Q"
                    If DateTimePicker1.Value.Date < CDate("01/OCT/2009") Then
                        Call ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Call FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If
                    If cmbOtherSectionCode.Text = "393(1)-6(i).D(a)" Then
                        Select Case CboDeducteePAN.Text
                            Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                                Call ShowMessage("Please select option C in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                Call FillRemarksCombo()
                                e.Cancel = True
                                Exit Sub
                            Case Else
                        End Select

                        ' Val yields 0 for text that does not start with a number, so such text
                        ' passes this check.
                        If Val(TextBox12.Text) > 0 Then
                            Call ShowMessage("Option T is for Transporter transaction where no deduction has been carried.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Call FillRemarksCombo()
                            e.Cancel = True
                            Exit Sub
                        End If

                    Else
                        Call ShowMessage("Please select this option in the case of Transporter only ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Call FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If

                ' "Y" is accepted only for the listed section codes. Some codes appear more than
                ' once, which does not change the result.
                Case "Y"
                    If cmbOtherSectionCode.Text = "1029" Or cmbOtherSectionCode.Text = "393(1)-5(ii).D(a)" Or cmbOtherSectionCode.Text = "393(3)-1" Or cmbOtherSectionCode.Text = "393(3)-3" Or cmbOtherSectionCode.Text = "393(3)-1-Note 2" Or cmbOtherSectionCode.Text = "393(3)-2-Note 2" Or cmbOtherSectionCode.Text = "393(3)-2-Note 2" _
                        Or cmbOtherSectionCode.Text = "393(1)-6(i).D(a)" Or cmbOtherSectionCode.Text = "393(1)-1(i)" Or cmbOtherSectionCode.Text = "393(3)-6" Or cmbOtherSectionCode.Text = "393(3)-4" Or cmbOtherSectionCode.Text = "393(1)-1(ii)" _
                        Or cmbOtherSectionCode.Text = "393(1)-2(ii).D(a)" Or cmbOtherSectionCode.Text = "393(1)-6(iii).D(a)" Or cmbOtherSectionCode.Text = "393(1)-6(iii).D(b)" Or cmbOtherSectionCode.Text = "194LA" Or cmbOtherSectionCode.Text = "393(3)-1-Note 2" _
                        Or cmbOtherSectionCode.Text = "393(3)-2-Note 2" Or cmbOtherSectionCode.Text = "393(1)-8(iv)-Note 6" Or cmbOtherSectionCode.Text = "393(1)-8(vi)-Note 6" Or cmbOtherSectionCode.Text = "393(3)-7" Then
                        ' From financial year 2025, codes "393(3)-1" and "393(3)-3" are removed
                        ' from the accepted set for "Y".
                        If gCurrentFinyear >= 2025 And (cmbOtherSectionCode.Text = "393(3)-1" Or cmbOtherSectionCode.Text = "393(3)-3") Then
                            ShowMessage("Remark 'Y' will no longer apply for section codes 194B (94B) and 194BB (4BB).", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            Call FillRemarksCombo()
                            e.Cancel = True
                            Exit Sub
                        End If
                        If CDbl(txtOtherRateTDSOth.Text) <> CDbl(0) Then
                            Call ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            txtOtherRateTDSOth.Focus()
                            Exit Sub
                        End If
                    Else
                        ' Only the wording of the refusal depends on the year. Before 2025 it
                        ' lists 194B and 194BB, from 2025 it leaves them out.
                        If gCurrentFinyear < 2025 Then
                            Call ShowMessage("Please select this option in the case of Section 194, 194A, 194B, 194BB, 194BP, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, " & _
                                             "194BP, 194RP, 194SP", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Else
                            Call ShowMessage("Please select this option in the case of Section 194, 194A, 194BP, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, " & _
                                             "194BP, 194RP, 194SP", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        End If

                        ' This refusal sets e.Cancel but has no Exit Sub, so control continues to
                        ' the ObjTransaction assignment after the Select.
                        Call FillRemarksCombo()
                        e.Cancel = True
                        CmbRemarks.Focus()
                    End If

                ' "S" needs a date on or after 1 July 2012. Its section checks run only for
                ' financial years after 2011, and the section must be one of four codes on form
                ' 26Q or 27Q.
                Case "S"
                    If DateTimePicker1.Value.Date < CDate("01/Jul/2012") Then
                        Call ShowMessage("wrong option selected - It should be Applicable on and after 01-July-2012", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        Call FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If
                    If gCurrentFinyear > 2011 Then
                        Select Case gCurrentFormCode
                            Case "26Q", "27Q"
                                If cmbOtherSectionCode.Text = "393(1)-6(iii).D(a)" Or cmbOtherSectionCode.Text = "393(1)-6(iii).D(b)" Or cmbOtherSectionCode.Text = "393(2)-17" Or cmbOtherSectionCode.Text = "393(1)-8(ii)" Then
                                    ' Unlike the rate checks of E, O, Z and Y, a positive rate
                                    ' here cancels the selection. Val treats non-numeric text as
                                    ' 0.
                                    If Val(txtOtherRateTDSOth.Text) > 0 Then
                                        Call ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                        Call FillRemarksCombo()
                                        e.Cancel = True
                                        Exit Sub
                                    End If
                                Else
                                    ' Wrong section codes and other form codes are refused without
                                    ' Exit Sub, so control again reaches the final assignment.
                                    Call ShowMessage("Please select this option in the case of Section 194J,195 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    Call FillRemarksCombo()
                                    e.Cancel = True
                                    CmbRemarks.Focus()
                                End If
                            Case Else
                                Call ShowMessage("Please select this option in the case of Section 194J,195 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                Call FillRemarksCombo()
                                e.Cancel = True
                                CmbRemarks.Focus()
                        End Select
                    End If

                ' "F" and "G" do no validation and only tick chkWhetherLibleTDS.
                Case "F", "G"
                    chkWhetherLibleTDS.Checked = True
            End Select
        End If

        ' This stores CmbRemarks.Text, the combo's text at this point, not RemarkNew. It runs for
        ' year 2026 and later, for accepted picks, and for the refusals that lack Exit Sub.
        ObjTransaction.ReasonforNonDeduction = CmbRemarks.Text 'Reason for non deduction
    End Sub
    Private Sub btn194NApplicability_Click(sender As Object, e As EventArgs) Handles btn194NApplicability.Click
        ' The dialog gets the PAN shown in the box (empty when none is chosen; it then asks for it) and an empty phone value.
        Dim frm194N As New frmVerify194NApplicability
        frm194N.ClientPAN = CboDeducteePAN.Text
        frm194N.ClientPh = ""
        frm194N.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the modal dialog returns.
        frm194N.Dispose()
    End Sub

    ''' <summary>
    ''' Every drawn list item gets its own text as its tooltip, so long deductee names that are cut
    ''' off can still be read in full.
    ''' </summary>
    Private Sub CboDeDeducteeName_VisualListItemFormatting(sender As Object, args As Telerik.WinControls.UI.VisualItemFormattingEventArgs) Handles CboDeDeducteeName.VisualListItemFormatting
        args.VisualItem.ToolTipText = args.VisualItem.Text
        ' This flag is set whenever any item is formatted, which includes plain drawing and
        ' scrolling, not only a change of selection.
        cmboChangesReflacted = True
    End Sub

    ''' <summary>
    ''' The tooltip appears only while StopshowingTooltip is True. It shows the label text after
    ''' SetWidth processes it, anchored to btnInfo for 4000 ms.
    ''' </summary>
    Private Sub btnInfo_Click(sender As Object, e As EventArgs) Handles btnInfo.Click
        If StopshowingTooltip = True Then
            tl.Show(SetWidth(lblTCSDropCap.Text), btnInfo, 4000)
        End If
    End Sub
End Class

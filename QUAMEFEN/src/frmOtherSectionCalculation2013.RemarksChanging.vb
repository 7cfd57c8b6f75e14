' Validates the remark (reason for non-deduction) chosen in CmbRemarks before the change is
' accepted, and adds three small handlers for a 194N dialog, list tooltips and an info button. The
' remark check weighs the transaction date in DateTimePicker1, the section code, the deductee PAN,
' the TDS rate, gCurrentFormCode and gCurrentFinyear. A refusal shows a message, sets e.Cancel,
' calls FillRemarksCombo and usually exits. Otherwise CmbRemarks.Text is copied into
' ObjTransaction.ReasonforNonDeduction. Option Compare Text makes every string comparison here
' ignore case, including the Select Case on the remark letter and the PAN placeholders.
Option Compare Text
Imports System.Data.SqlClient
Imports DataAccessLayer
Imports GenricClass
Imports VALRELIXGLL
Imports System.Math
Imports Telerik.WinControls

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs before the new selection is committed: e.Position is the item about to be chosen, and
    ''' setting e.Cancel keeps the previous one. Each Case holds the rules for one remark letter; a
    ''' remark with no Case, or one that passes its checks, reaches the final assignment.
    ''' </summary>
    Public Sub CmbRemarks_SelectedIndexChanging(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs) Handles CmbRemarks.SelectedIndexChanging
        ' Only empty text is replaced; the Text = 0 assignment converts the integer to "0" so the
        ' CDbl calls below get a number.
        If txtOtherRateTDSOth.Text = "" Then txtOtherRateTDSOth.Text = 0
        Dim strRemark As String = ""
        Try
            ' If e.Position has no item, the exception is swallowed and strRemark stays empty.
            ' That matches no Case, so control goes straight to the final assignment.
            strRemark = CmbRemarks.Items(e.Position).Text
        Catch ex As Exception
        End Try

        Select Case strRemark
            Case "E"
                ' .Date drops the time of day, so 01-Apr-2020 at any hour passes and 31-Mar-2020
                ' is refused.
                If DateTimePicker1.Value.Date < CDate("01/Apr/2020") Then
                    ShowMessage("wrong option selected - It should be Applicable on and after 01-April-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    FillRemarksCombo()
                    Exit Sub
                End If
                ' A nonzero rate does not cancel here. The remark stays selected, focus moves
                ' to the rate box, and Exit Sub skips the final assignment. The rate checks
                ' under O and Y work the same way.
                If Not CDbl(txtOtherRateTDSOth.Text) = 0 Then
                    ShowMessage("No deduction is on account of payment being made to a person referred to in Board Circular no. 3 of 2002 dated 28th June, 2002 or Board Circular no. 11 of 2002 dated 22nd November, 2002 or Board Circular no. 18 of 2017 dated 28th May, 2017 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtOtherRateTDSOth.Focus()
                    Exit Sub
                End If

            Case "O"
                If DateTimePicker1.Value.Date < CDate("01/Apr/2020") Then
                    ShowMessage("wrong option selected - It should be Applicable on and after 01-April-2020", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    FillRemarksCombo()
                    Exit Sub
                End If
                ' Only the three 194LBA codes pass; comparison ignores case but not spaces.
                If cmbOtherSectionCode.Text <> "194LBA(a)" And cmbOtherSectionCode.Text <> "194LBA(b)" And cmbOtherSectionCode.Text <> "194LBA(c)" Then
                    ShowMessage("Please select this option in the case of Section 194LB(a)/194LB(b)/194LB(c)", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    FillRemarksCombo()
                    Exit Sub
                End If
                If Not CDbl(txtOtherRateTDSOth.Text) = 0 Then
                    ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    txtOtherRateTDSOth.Focus()
                    Exit Sub
                End If

            Case "Z"
                ' Sections 194A and 194D get only date checks, and only for form 26Q; every other
                ' section must be 194J, dated on or after 19-Feb-2013, with a zero rate.
                If cmbOtherSectionCode.Text.Trim.ToUpper = "194A" Or cmbOtherSectionCode.Text = "194D" Then
                    ' Value here keeps its time part. Example: 194D dated 31-Mar-2024 is refused
                    ' in 26Q but accepted in 27Q, since the form code must also match.
                    If DateTimePicker1.Value < CDate("01-Apr-2024") And cmbOtherSectionCode.Text.Trim.ToUpper = "194D" And gCurrentFormCode = "26Q" Then
                        ShowMessage("Remark value ‘Z’ will be applicable to Section 194D, only on or after 1st April, 2024.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        FillRemarksCombo()
                        Exit Sub
                    End If
                    If DateTimePicker1.Value < CDate("17-Sep-2021") And cmbOtherSectionCode.Text.Trim.ToUpper = "194A" And gCurrentFormCode = "26Q" Then
                        ShowMessage("Remark value ‘Z’ will be applicable to Section 194A, only on or after 17th September, 2021.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        FillRemarksCombo()
                        Exit Sub
                    End If
                Else
                    If DateTimePicker1.Value.Date < CDate("19/Feb/2013") Then
                        ShowMessage("wrong option selected - It should be Applicable on and after 19-Feb-2013", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        FillRemarksCombo()
                        Exit Sub
                    End If
                    If cmbOtherSectionCode.Text <> "194J" Then
                        ShowMessage("Please select this option in the case of Section 194J", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        FillRemarksCombo()
                        Exit Sub
                    End If
                    ' Unlike E, O and Y, a nonzero rate refuses Z: the save checks no rate for Z.
                    If Not CDbl(txtOtherRateTDSOth.Text) = 0 Then
                        ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        e.Cancel = True
                        FillRemarksCombo()
                        txtOtherRateTDSOth.Focus()
                        Exit Sub
                    End If
                End If

            Case "A", "B"
                ' Remarks A and B need a real PAN; any of the three placeholder values refuses
                ' them.
                If CboDeducteePAN.Text = "PANNOTAVBL" Or CboDeducteePAN.Text = "PANAPPLIED" Or CboDeducteePAN.Text = "PANINVALID" Then
                    ShowMessage("Please Provide valid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    FillRemarksCombo()
                    e.Cancel = True
                    Exit Sub
                End If

            Case "C"
                ' For 194LC in form 27Q, C is refused from 01-Oct-2014 onward whatever the PAN.
                If DateTimePicker1.Value >= CDate("01-Oct-2014") And cmbOtherSectionCode.Text.Trim.ToUpper = "194LC" And gCurrentFormCode = "27Q" Then
                    ShowMessage("Option C will not  be applicable on Section 194LC as on 01-Oct-2014 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    FillRemarksCombo()
                    e.Cancel = True
                    Exit Sub
                End If
                ' Dates before 01-Apr-2010 refuse C outright.
                If DateTimePicker1.Value.Date < CDate("01/Apr/2010") Then
                    ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    FillRemarksCombo()
                    e.Cancel = True
                    Exit Sub
                End If
                ' Within this Case strRemark is always "C", so the inner If always runs. With
                ' any other PAN the message is shown and the selection is cancelled. With a
                ' placeholder PAN, Exit Sub returns before the final assignment.
                Select Case CboDeducteePAN.Text
                    Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                        Exit Sub
                    Case Else
                        ShowMessage("Please select this option in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        If strRemark = "C" Then
                            FillRemarksCombo()
                            e.Cancel = True
                            Exit Sub
                        End If
                End Select

            Case "T"
                ' T passes only for section 194C, dated on or after 01-Oct-2009, with a real PAN
                ' and Val(TextBox12.Text) not above zero.
                If DateTimePicker1.Value.Date < CDate("01/OCT/2009") Then
                    ShowMessage("wrong option selected -select either A or B", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    FillRemarksCombo()
                    e.Cancel = True
                    Exit Sub
                End If
                If cmbOtherSectionCode.Text = "194C" Then
                    Select Case CboDeducteePAN.Text
                        Case "PANNOTAVBL", "PANAPPLIED", "PANINVALID"
                            ShowMessage("Please select option C in case of deduction of tax at higher rate due to non-availability of PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            FillRemarksCombo()
                            e.Cancel = True
                            Exit Sub
                    End Select
                    ' Val reads leading digits and gives 0 for empty or non-numeric text, so those
                    ' pass; "5" or "5abc" refuse.
                    If Val(TextBox12.Text) > 0 Then
                        ShowMessage("Option T is for Transporter transaction where no deduction has been carried.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    ShowMessage("Please select this option in the case of Transporter only ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    FillRemarksCombo()
                    e.Cancel = True
                    Exit Sub
                End If

            Case "Y"
                ' The rate is checked only after the section passes, and from financial year 2025
                ' onward 194B and 194BB are dropped from the accepted set.
                If cmbOtherSectionCode.Text = "194" Or cmbOtherSectionCode.Text = "194A" Or cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BB" Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194C" Or cmbOtherSectionCode.Text = "194D" Or cmbOtherSectionCode.Text = "194EE" Or cmbOtherSectionCode.Text = "194G" Or cmbOtherSectionCode.Text = "194H" Or cmbOtherSectionCode.Text = "194I" Or cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "194LA" Or cmbOtherSectionCode.Text = "194BP" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194RP" Or cmbOtherSectionCode.Text = "194SP" Or cmbOtherSectionCode.Text = "194T" Then
                    If gCurrentFinyear >= 2025 And (cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BB") Then
                        ShowMessage("Remark 'Y' will no longer apply for section codes 194B (94B) and 194BB (4BB).", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        FillRemarksCombo()
                        e.Cancel = True
                        Exit Sub
                    End If
                    If Not CDbl(txtOtherRateTDSOth.Text) = 0 Then
                        ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        txtOtherRateTDSOth.Focus()
                        Exit Sub
                    End If
                Else
                    ' The two messages differ only in whether 194B and 194BB are listed, matching
                    ' the year rule above.
                    If gCurrentFinyear < 2025 Then
                        ShowMessage("Please select this option in the case of Section 194, 194A, 194B, 194BB, 194BP, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194BP, 194RP, 194SP", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Else
                        ShowMessage("Please select this option in the case of Section 194, 194A, 194BP, 194C, 194D, 194EE, 194G, 194H, 194I, 194J, 194BP, 194RP, 194SP", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    End If
                    FillRemarksCombo()
                    e.Cancel = True
                    ' No Exit Sub follows, so after this cancel control leaves the Select and the
                    ' final assignment still runs.
                    CmbRemarks.Focus()
                End If

            Case "S"
                ' S is refused before 01-Jul-2012; for financial year 2011 or earlier no further
                ' check applies.
                If DateTimePicker1.Value.Date < CDate("01/Jul/2012") Then
                    ShowMessage("wrong option selected - It should be Applicable on and after 01-July-2012", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    FillRemarksCombo()
                    e.Cancel = True
                    Exit Sub
                End If
                If gCurrentFinyear > 2011 Then
                    ' Only forms 26Q and 27Q can take S, and then only with section 194J, 195 or
                    ' 194Q.
                    Select Case gCurrentFormCode
                        Case "26Q", "27Q"
                            If cmbOtherSectionCode.Text = "194J" Or cmbOtherSectionCode.Text = "195" Or cmbOtherSectionCode.Text = "194Q" Then
                                ' Val is used here, not CDbl, so a rate such as "0.5" refuses
                                ' while non-numeric text counts as zero and passes.
                                If Val(txtOtherRateTDSOth.Text) > 0 Then
                                    ShowMessage("TDS Rate Must Be Zero ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                    FillRemarksCombo()
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            Else
                                ShowMessage("Please select this option in the case of Section 194J,195 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                                FillRemarksCombo()
                                e.Cancel = True
                                ' As under Y, this branch and the Case Else below cancel without
                                ' Exit Sub, so the final assignment still runs.
                                CmbRemarks.Focus()
                            End If
                        Case Else
                            ShowMessage("Please select this option in the case of Section 194J,195 ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                            FillRemarksCombo()
                            e.Cancel = True
                            CmbRemarks.Focus()
                    End Select
                End If

            Case "F", "G"
                ' F and G carry no checks; choosing either ticks chkWhetherLibleTDS and nothing
                ' unticks it here.
                Me.chkWhetherLibleTDS.Checked = True
        End Select

        ' Reached by accepted remarks, remarks with no Case, the empty remark, and the Y and S
        ' refusals that do not exit.
        ObjTransaction.ReasonforNonDeduction = CmbRemarks.Text
    End Sub

    ''' <summary>
    ''' Opens the 194N check as a modal dialog and disposes it once closed, since ShowDialog leaves
    ''' disposal to the caller.
    ''' </summary>
    Private Sub btn194NApplicability_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn194NApplicability.Click
        Dim frmVerify As New frmVerify194NApplicability
        ' The PAN shown in the box, empty when none is chosen; the dialog then asks for it.
        frmVerify.ClientPAN = CboDeducteePAN.Text
        ' No phone number is passed; only the PAN is filled in.
        frmVerify.ClientPh = ""
        frmVerify.ShowDialog()
        frmVerify.Dispose()
    End Sub

    Private Sub CboDeDeducteeName_VisualListItemFormatting(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.VisualItemFormattingEventArgs) Handles CboDeDeducteeName.VisualListItemFormatting
        ' Each list item gets its own text as tooltip, so a name can be read on hover even where
        ' the list is narrower than the text.
        args.VisualItem.ToolTipText = args.VisualItem.Text
    End Sub

    Private Sub btnInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInfo.Click
        ' Nothing happens when StopshowingTooltip is False; otherwise tl.Show gets SetWidth
        ' applied to lblTCSDropCap.Text, btnInfo and 4000.
        If StopshowingTooltip Then
            tl.Show(SetWidth(lblTCSDropCap.Text), btnInfo, 4000)
        End If
    End Sub

End Class

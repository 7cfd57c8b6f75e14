' Checks the remark code picked in CmbRemarks against the form code, the financial year or the
' DateTimePicker1 date, and the section in cmbOtherSectionCode, rejecting pairings the rules do
' not allow. NewRemarkMessage runs through a fixed list of rules; the first one that matches shows
' an information message, blanks the remark selection and returns. Option Compare Text makes every
' string = and <> in this file case-insensitive, so a lowercase d in the remark box is treated
' like D.
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Every rule ends the same way, with the same message and the same reset, so the order of the
    ''' blocks never changes the result: a pairing is rejected if any rule matches. A blank remark
    ''' matches no rule and passes.
    ''' </summary>
    Sub NewRemarkMessage()

        ' For 27EQ from financial year 2020, remarks D to H are only accepted with sections O, P,
        ' Q or R. Together with the next two rules, D and E are accepted with O, P, Q or R, F with
        ' O, P or Q, and G and H only with R. For example, G with R passes here because R is
        ' excluded, and it also passes the next two checks.
        If gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "D" Or CmbRemarks.Text = "E" Or CmbRemarks.Text = "F" Or CmbRemarks.Text = "G" Or CmbRemarks.Text = "H") And (cmbOtherSectionCode.Text <> "O" And cmbOtherSectionCode.Text <> "P" And cmbOtherSectionCode.Text <> "Q" And cmbOtherSectionCode.Text <> "R") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            ' These statements clear the text, select the first item, clear the value and then set
            ' the index to wherever the item list finds 0. Whatever these steps leave selected is
            ' what the user sees after the message.
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        ' Narrows the first rule: G and H are refused for O, P and Q, which leaves R as their only
        ' section.
        If gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "G" Or CmbRemarks.Text = "H") And (cmbOtherSectionCode.Text = "O" Or cmbOtherSectionCode.Text = "P" Or cmbOtherSectionCode.Text = "Q") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        ' F is refused for R, so F keeps only O, P and Q.
        If gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "F") And (cmbOtherSectionCode.Text = "R") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If
        ' For 27Q and 26Q from financial year 2020, remark O is only kept with the three 194LBA
        ' sub-sections. Because comparison is case-insensitive, 194lba(a) also counts as a match.
        If gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And (CmbRemarks.Text = "O") And (cmbOtherSectionCode.Text <> "194LBA(a)" And cmbOtherSectionCode.Text <> "194LBA(b)" And cmbOtherSectionCode.Text <> "194LBA(c)") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If
        ' Remark M is only kept with 194NF or 194NFT, for both 27Q and 26Q.
        If gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And (CmbRemarks.Text = "M") And (cmbOtherSectionCode.Text <> "194NF" And cmbOtherSectionCode.Text <> "194NFT") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        ' For 26Q, remark D needs section 194A. This is a separate check from the 27EQ rules
        ' above, since those only apply to form 27EQ.
        If gCurrentFinyear >= 2020 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "D" And cmbOtherSectionCode.Text <> "194A" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        ' From financial year 2021, remark P on 26Q needs section 194 exactly; 194A or any other
        ' code is rejected.
        If gCurrentFinyear >= 2021 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "P" And cmbOtherSectionCode.Text <> "194" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        ' From financial year 2021, remark Q on 26Q needs section 194A.
        If gCurrentFinyear >= 2021 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "Q" And cmbOtherSectionCode.Text <> "194A" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If




        ' This rule is keyed on the picker date, not the financial year. The literal is converted
        ' to a Date for the comparison. Because of <= and .Date, any time on 1 Oct 2020 still
        ' matches, while 2 Oct 2020 does not. Up to that day, remark H on 27Q needs 196D(1A).
        If DateTimePicker1.Value.Date <= "01/Oct/2020" And gCurrentFormCode = "27Q" And CmbRemarks.Text = "H" And cmbOtherSectionCode.Text <> "196D(1A)" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        If DateTimePicker1.Value.Date <= "01/Oct/2020" And gCurrentFormCode = "27Q" And CmbRemarks.Text = "I" And cmbOtherSectionCode.Text <> "196D(1A)" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        If gCurrentFinyear >= 2021 And gCurrentFormCode = "27Q" And (CmbRemarks.Text = "I" Or CmbRemarks.Text = "J") And cmbOtherSectionCode.Text <> "196D" And cmbOtherSectionCode.Text <> "196D(1A)" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        ' This rule lists sections that are refused rather than ones that are allowed. Up to 1 Jul
        ' 2021, remark U on 26Q is rejected for the six sections listed, and accepted for any
        ' other section.
        If DateTimePicker1.Value.Date <= "01/Jul/2021" And gCurrentFormCode = "26Q" And CmbRemarks.Text = "U" And (cmbOtherSectionCode.Text = "192A" Or cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BB" Or cmbOtherSectionCode.Text = "194LBC" Or cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NF") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        If DateTimePicker1.Value.Date <= "01/Apr/2023" And gCurrentFormCode = "27Q" And CmbRemarks.Text = "I" And (cmbOtherSectionCode.Text = "194B" Or cmbOtherSectionCode.Text = "194BA" Or cmbOtherSectionCode.Text = "194BAP" Or cmbOtherSectionCode.Text = "194BB") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        ' Up to 1 Apr 2023, remark U on 26Q is also refused for 194NC and 194NFT. This adds to the
        ' shorter 1 Jul 2021 list above.
        If DateTimePicker1.Value.Date <= "01/Apr/2023" And gCurrentFormCode = "26Q" And CmbRemarks.Text = "U" And (cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NFT") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        ' Up to 1 Jul 2021, remark J on 27Q is refused for the four sections listed.
        If DateTimePicker1.Value.Date <= "01/Jul/2021" And gCurrentFormCode = "27Q" And CmbRemarks.Text = "J" And (cmbOtherSectionCode.Text = "192A" Or cmbOtherSectionCode.Text = "194LBC" Or cmbOtherSectionCode.Text = "194N" Or cmbOtherSectionCode.Text = "194NF") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        ' Up to 1 Apr 2023, J on 27Q is refused for 194NC and 194NFT, so these two sections stay
        ' blocked longer than the four in the rule above.
        If DateTimePicker1.Value.Date <= "01/Apr/2023" And gCurrentFormCode = "27Q" And CmbRemarks.Text = "J" And (cmbOtherSectionCode.Text = "194NC" Or cmbOtherSectionCode.Text = "194NFT") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        ' Up to 1 Oct 2022, remark U on 26Q is refused for 194BP.
        If DateTimePicker1.Value.Date <= "01/Oct/2022" And gCurrentFormCode = "26Q" And CmbRemarks.Text = "U" And cmbOtherSectionCode.Text = "194BP" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

        ' Up to 1 Jul 2024, remark P on 27Q needs section 195. After that date this method no
        ' longer restricts P on 27Q.
        If DateTimePicker1.Value.Date <= "01/Jul/2024" And gCurrentFormCode = "27Q" And CmbRemarks.Text = "P" And cmbOtherSectionCode.Text <> "195" Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
            Exit Sub
        End If

    End Sub

End Class

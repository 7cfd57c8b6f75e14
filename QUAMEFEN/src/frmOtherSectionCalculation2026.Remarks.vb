' Handles the remark (reason code) combo on the other-section calculation form. A change of
' selection stores the remark on ObjTransaction, lays out or hides the challan fields, and then
' checks the remark against the form code, the financial year or transaction date, and the section
' code. All the rules are string comparisons, which Option Compare Text makes case-insensitive, so
' "f" matches "F". Because the steps run in a fixed order, the challan layout is built from the
' selected remark before NewRemarkMessage may reject and clear it.
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer.ModCommon
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

#Region "Variables"
#End Region

    ''' <summary>
    ''' Shows the challan number, the challan date and the liable-TDS checkbox only for form 27EQ
    ''' with remark F or G and a populated remark list. In every other case it hides the same six
    ''' controls, so calling it again after the remark changes always leaves a consistent layout.
    ''' </summary>
    Public Sub UpdateChallanDetailsWithRemarks()
        If gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "F" Or CmbRemarks.Text = "G") And CmbRemarks.Items.Count > 0 Then
            ' Puts the challan row 30 pixels below the certificate-number label. It reuses the
            ' widths and left edges of the certificate and remark controls so the new row lines up
            ' with the rows above it.
            txtChallanDeposited.Top = LblCertificateno.Top + 30
            txtChallanDeposited.Width = txtCertificateno197.Width
            txtDateOfChallan.Width = DateTimePicker2.Width
            txtDateOfChallan.Top = txtChallanDeposited.Top
            lblChallanDeposited.Top = txtChallanDeposited.Top
            lblDateOfChallan.Top = txtChallanDeposited.Top
            txtChallanDeposited.Left = txtCertificateno197.Left
            txtDateOfChallan.Left = CmbRemarks.Left
            lblDateOfChallan.Left = LblReason.Left
            ' These values are provisional. The checkbox test below either keeps them or blanks
            ' them, so the net result is that the fields are filled only when the checkbox is
            ' ticked.
            txtChallanDeposited.Text = ChallanNum
            txtDateOfChallan.Text = DateDeposit
            lblChallanDeposited.Visible = True
            lblDateOfChallan.Visible = True
            txtChallanDeposited.Visible = True
            txtDateOfChallan.Visible = True

            ' The liable-TDS checkbox and its label share the column of the challan-date controls,
            ' so the checkbox sits in the same column as the date.
            lblWhetherLiableTDS.Left = lblDateOfChallan.Left
            chkWhetherLibleTDS.Left = txtDateOfChallan.Left
            lblWhetherLiableTDS.Visible = True
            chkWhetherLibleTDS.Visible = True
            ' An unticked checkbox empties both challan fields. A ticked one restores them from
            ' the shared ChallanNum and DateDeposit values, so toggling the checkbox and calling
            ' this method again brings the data back.
            If chkWhetherLibleTDS.Checked = False Then
                txtChallanDeposited.Text = ""
                txtDateOfChallan.Text = ""
            Else
                txtChallanDeposited.Text = ChallanNum
                txtDateOfChallan.Text = DateDeposit
            End If
            ' Processes pending window messages so the moved and newly shown controls repaint
            ' before the caller continues.
            System.Windows.Forms.Application.DoEvents()
        Else
            ' Hides the fields without clearing their text, so earlier challan values stay in the
            ' hidden text boxes.
            lblChallanDeposited.Visible = False
            lblDateOfChallan.Visible = False
            lblWhetherLiableTDS.Visible = False
            chkWhetherLibleTDS.Visible = False
            txtChallanDeposited.Visible = False
            txtDateOfChallan.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Order matters here. The remark is recorded first, then the challan layout is refreshed, and
    ''' only then is the remark validated. If the reset in NewRemarkMessage changes the selected
    ''' index, this handler runs again with the cleared remark.
    ''' </summary>
    Private Sub CmbRemarks_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbRemarks.SelectedIndexChanged
        ' This notice is informational only: it does not change the selection. It applies to 26Q
        ' from FY 2018 (strictly greater than 2017) with remark R on section 393(1)-5(ii).D(a).
        If (gCurrentFinyear > 2017 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "R" And cmbOtherSectionCode.Text = "393(1)-5(ii).D(a)") Then
            ShowMessage("In case of deduction upto Rs. 50000/- in respect of interest income from deposits held by Senior Citizens u/s 80TTB of Income Tax Act. Applicable from FY 2018-19 onwards and for Section 194A.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
        ' The remark is stored even when NewRemarkMessage later rejects it.
        ObjTransaction.ReasonforNonDeduction = CmbRemarks.Text
        CheckRemarkRInSection194A()
        UpdateChallanDetailsWithRemarks()
        NewRemarkMessage()
    End Sub
    ''' <summary>
    ''' Checks the remark against a chain of rules, and the first rule that matches wins. A matching
    ''' rule shows the same "not applicable" message and clears the remark, so later rules are never
    ''' reached. Most rules allow a remark only on the listed sections; the U and J rules instead
    ''' block it on the listed ones.
    ''' </summary>
    Sub NewRemarkMessage()
        ' For 27EQ from FY 2020, remarks D to H are allowed only on sections 1086, 1088, 1089 or
        ' R. For example, D on 1086 passes all three 27EQ rules, while E on any other section
        ' stops here.
        If (gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "D" Or CmbRemarks.Text = "E" Or CmbRemarks.Text = "F" Or CmbRemarks.Text = "G" Or CmbRemarks.Text = "H") And (cmbOtherSectionCode.Text <> "1088" And cmbOtherSectionCode.Text <> "1089" And cmbOtherSectionCode.Text <> "1086" And cmbOtherSectionCode.Text <> "R")) Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            ' Blanks the text and moves the selection back so that no rejected remark stays
            ' selected.
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf (gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" And (CmbRemarks.Text = "G" Or CmbRemarks.Text = "H") And (cmbOtherSectionCode.Text = "1088" Or cmbOtherSectionCode.Text = "1089" Or cmbOtherSectionCode.Text = "1086")) Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf (gCurrentFinyear >= 2020 And gCurrentFormCode = "27EQ" And CmbRemarks.Text = "F" And cmbOtherSectionCode.Text = "R") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf (gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or (gCurrentFormCode = "26Q" And gCurrentFinyear < 2021)) And CmbRemarks.Text = "Q" And (cmbOtherSectionCode.Text <> "393(1)-4(ii)" And cmbOtherSectionCode.Text <> "393(1)-4(ii)" And cmbOtherSectionCode.Text <> "194LBA(c)")) Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf (gCurrentFinyear >= 2020 And (gCurrentFormCode = "27Q" Or gCurrentFormCode = "26Q") And CmbRemarks.Text = "M" And (cmbOtherSectionCode.Text <> "393(3)-5.D(b)" And cmbOtherSectionCode.Text <> "194NFT")) Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf (gCurrentFinyear >= 2020 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "D" And cmbOtherSectionCode.Text <> "393(1)-5(ii).D(a)") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf (gCurrentFinyear >= 2021 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "P" And cmbOtherSectionCode.Text <> "1029") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf (gCurrentFinyear >= 2021 And gCurrentFormCode = "26Q" And CmbRemarks.Text = "Q" And cmbOtherSectionCode.Text <> "393(1)-5(ii).D(a)") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf (DateTimePicker1.Value.Date <= CDate("01/Oct/2020") And gCurrentFormCode = "27Q" And CmbRemarks.Text = "H" And cmbOtherSectionCode.Text <> "196D(1A)") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf (DateTimePicker1.Value.Date <= CDate("01/Oct/2020") And gCurrentFormCode = "27Q" And CmbRemarks.Text = "I" And cmbOtherSectionCode.Text <> "196D(1A)") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf (gCurrentFinyear >= 2021 And gCurrentFormCode = "27Q" And (CmbRemarks.Text = "I" Or CmbRemarks.Text = "J") And (cmbOtherSectionCode.Text <> "393(2)-14" And cmbOtherSectionCode.Text <> "196D(1A)")) Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        ElseIf (DateTimePicker1.Value.Date <= CDate("01/Jul/2021") And gCurrentFormCode = "26Q" And CmbRemarks.Text = "U" And (cmbOtherSectionCode.Text = "392(7)--" Or cmbOtherSectionCode.Text = "393(3)-1" Or cmbOtherSectionCode.Text = "393(3)-3" Or cmbOtherSectionCode.Text = "393(3)-1-Note 2" Or cmbOtherSectionCode.Text = "393(3)-2-Note 2" Or cmbOtherSectionCode.Text = "393(2)-9" Or cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT")) Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)

        ElseIf (DateTimePicker1.Value.Date <= CDate("01/Jul/2021") And gCurrentFormCode = "27Q" And CmbRemarks.Text = "J" And (cmbOtherSectionCode.Text = "392(7)--" Or cmbOtherSectionCode.Text = "393(2)-9" Or cmbOtherSectionCode.Text = "393(3)-5.D(a)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "393(3)-5.D(b)" Or cmbOtherSectionCode.Text = "194NFT")) Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)

        ElseIf (DateTimePicker1.Value.Date <= CDate("01/Jul/2024") And gCurrentFormCode = "27Q" And CmbRemarks.Text = "P" And cmbOtherSectionCode.Text <> "393(2)-17") Then
            ShowMessage("This remarks is not applicable for selected section.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            CmbRemarks.Text = ""
            CmbRemarks.SelectedIndex = 0
            CmbRemarks.SelectedValue = ""
            CmbRemarks.SelectedIndex = CmbRemarks.Items.IndexOf(0)
        End If
    End Sub
End Class

' Handles the deductee form's events for the error and warning lists, the resident and recipient
' choices, and the address and date-of-birth fields. Double-clicking a list row sends that row's
' second cell to Setfocus. The resident radio buttons, the recipient type and the PAN text decide
' whether the extra address, contact and TIN fields are visible. sCheckStatusEmpRevised picks one
' of three radio buttons from the date of birth and gCurrentFinyear. Option Compare Text makes
' every string comparison and Select Case match below case-insensitive.
Option Compare Text

Imports Telerik.WinControls.UI
Imports telerik
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Security.Cryptography


Partial Public Class FrmDeducteeMasterRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Controls declared WithEvents so that handlers in this class can attach to them with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents txtFlat_Door_Block As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TextBoxPANNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt_Prem_Building As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt_Road_Street_Lane As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt_Area_Locality As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CmbState As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents TextBoxPIN As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents txt_Town_City_Dist As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DTP_DOB As System.Windows.Forms.DateTimePicker
    Friend WithEvents CmbRecipientType As Telerik.WinControls.UI.RadDropDownList

    Private Sub LstError_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LstError.MouseDoubleClick

        ' An empty grid has no row to focus, so the handler returns before reading any selection.
        If Not LstError.RowCount > 0 Then Exit Sub
        ' Only the first selected row is used, because the loop exits after one pass; with no
        ' selection, nothing happens.
        For Each singleRow As GridViewDataRowInfo In LstError.SelectedRows
            ' Cell index 1 of the row holds the key that is passed to Setfocus.
            Setfocus(LstError.Rows(singleRow.Index).Cells(1).Value.ToString())
            Exit For
        Next
    End Sub

    Private Sub lstWarning_ContextMenuOpening(ByVal sender As Object, ByVal e As ContextMenuOpeningEventArgs) Handles lstWarning.ContextMenuOpening
        ' Cancels the context menu only when it opens on a row header cell; menus on other grid
        ' elements still open.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Private Sub lstWarning_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstWarning.MouseDoubleClick

        If Not lstWarning.RowCount > 0 Then Exit Sub
        For Each singleRow As GridViewDataRowInfo In lstWarning.SelectedRows
            ' Works like the error-list handler: the first selected row's second cell goes to
            ' Setfocus.
            Setfocus(lstWarning.Rows(singleRow.Index).Cells(1).Value.ToString())
            Exit For
        Next
    End Sub
    ''' <summary>
    ''' sDate is used only to skip the check; the age band itself is read from DTP_DOB.Value.
    ''' </summary>
    Sub sCheckStatusEmpRevised(ByVal sDate As DateTime)
        ' The string is converted to a date, so a value of 1 January 1900 leaves every radio
        ' button and dtflagRevised unchanged.
        If sDate = "01/01/1900" Then
        Else
            ' A gCurrentFinyear outside 2011 to 2018 matches no Case, so nothing changes.
            Select Case gCurrentFinyear
                Case 2018
                    '1/4/1939 to 1/4/1959
                    If DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("02/04/1939")) > 0 Then
                        dtflagRevised = False
                        RadioButton3.Checked = True
                    End If
                    ' Covers a DTP_DOB on or after the first boundary and before the second.
                    ' Together with the other two tests, this splits every date into exactly one
                    ' band. For example, a birth date in 1950 checks RadioButton2.
                    If DateDiff(DateInterval.Day, CDate("02/04/1939"), DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1959")) > 0 Then
                        dtflagRevised = False
                        RadioButton2.Checked = True
                    End If
                    ' A date of birth on or after the second boundary checks RadioButton1. Each
                    ' matching branch also clears dtflagRevised.
                    If DateDiff(DateInterval.Day, CDate("01/04/1959"), DTP_DOB.Value) >= 0 Then
                        dtflagRevised = False
                        RadioButton1.Checked = True
                    End If

                Case 2017
                    '1/4/1938 to 1/4/1958
                    If DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("02/04/1938")) > 0 Then
                        dtflagRevised = False
                        RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("02/04/1938"), DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1958")) > 0 Then
                        dtflagRevised = False
                        RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1958"), DTP_DOB.Value) >= 0 Then
                        dtflagRevised = False
                        RadioButton1.Checked = True
                    End If
                Case 2016
                    '1/4/1937 to 1/4/1957
                    If DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("02/04/1937")) > 0 Then
                        dtflagRevised = False
                        RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("02/04/1937"), DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1957")) > 0 Then
                        dtflagRevised = False
                        RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1957"), DTP_DOB.Value) >= 0 Then
                        dtflagRevised = False
                        RadioButton1.Checked = True
                    End If
                Case 2015
                    '1/4/1936 to 1/4/1956
                    If DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1936")) > 0 Then
                        dtflagRevised = False
                        RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1936"), DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1956")) > 0 Then
                        dtflagRevised = False
                        RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1956"), DTP_DOB.Value) >= 0 Then
                        dtflagRevised = False
                        RadioButton1.Checked = True
                    End If
                Case 2014
                    '1/4/1935 to 1/4/1955
                    If DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1935")) > 0 Then
                        dtflagRevised = False
                        RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1935"), DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1955")) > 0 Then
                        dtflagRevised = False
                        RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1955"), DTP_DOB.Value) >= 0 Then
                        dtflagRevised = False
                        RadioButton1.Checked = True
                    End If
                Case 2013
                    '1/4/1934 to 1/4/1954
                    If DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1934")) > 0 Then
                        dtflagRevised = False
                        RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1934"), DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1954")) > 0 Then
                        dtflagRevised = False
                        RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1954"), DTP_DOB.Value) >= 0 Then
                        dtflagRevised = False
                        RadioButton1.Checked = True
                    End If

                Case 2012
                    '1/4/1933 to 1/4/1953
                    If DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1933")) > 0 Then
                        dtflagRevised = False
                        RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1933"), DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1953")) > 0 Then
                        dtflagRevised = False
                        RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1953"), DTP_DOB.Value) >= 0 Then
                        dtflagRevised = False
                        RadioButton1.Checked = True
                    End If
                Case 2011
                    '1/4/1932 to 1/4/1952
                    If DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1932")) > 0 Then
                        dtflagRevised = False
                        RadioButton3.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1932"), DTP_DOB.Value) >= 0 And DateDiff(DateInterval.Day, DTP_DOB.Value, CDate("01/04/1952")) > 0 Then
                        dtflagRevised = False
                        RadioButton2.Checked = True
                    End If
                    If DateDiff(DateInterval.Day, CDate("01/04/1952"), DTP_DOB.Value) >= 0 Then
                        dtflagRevised = False
                        RadioButton1.Checked = True
                    End If
            End Select

        End If
    End Sub
    Private Sub RdbNonResident_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdbNonResident.CheckedChanged
        ' The extra fields appear only when the PAN is blank or is one of the three placeholder
        ' strings, compared case-insensitively. Otherwise the handler leaves visibility unchanged.
        If TextBoxPANNo.Text.Trim.Length = 0 Or TextBoxPANNo.Text.Trim = "PANNOTAVBL".Trim Or TextBoxPANNo.Text.Trim = "PANINVALID" Or TextBoxPANNo.Text.Trim = "PANAPPLIED" Then
            lblDedAddress.Visible = True
            lblDedContactNo.Visible = True
            lblDedTIN.Visible = True
            txtDedContactNo.Visible = True
            txtDedAddress.Visible = True
            txtDedTIN.Visible = True
        End If
    End Sub

    Private Sub RdbResident_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdbResident.CheckedChanged

        ' Hides the extra fields on every CheckedChanged of the resident button, whatever the PAN
        ' holds.
        lblDedAddress.Visible = False
        lblDedContactNo.Visible = False
        lblDedTIN.Visible = False
        txtDedContactNo.Visible = False
        txtDedAddress.Visible = False
        txtDedTIN.Visible = False

    End Sub


    Private Sub chkSameAddress_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkSameAddress.ToggleStateChanged
        If chkSameAddress.Checked = True Then
            ' Joins the seven address parts with single spaces and trims the ends. The state part
            ' is the dropdown's SelectedValue, not its displayed text.
            txtDedAddress.Text = (String.Format("{0} {1} {2} {3} {4} {5} {6}", txtFlat_Door_Block.Text, txt_Prem_Building.Text, txt_Road_Street_Lane.Text, txt_Area_Locality.Text, txt_Town_City_Dist.Text, CmbState.SelectedValue, TextBoxPIN.Text)).Trim
' Empty parts leave runs of spaces, so Replace is repeated until no double space remains. For
' example, "12", an empty building and "MG Road" first give "12  MG Road", which becomes "12 MG
' Road".
ReplaceDoubleSpace:
            txtDedAddress.Text = txtDedAddress.Text.ToString.Replace("  ", " ")
            If txtDedAddress.Text.Contains("  ") = True Then
                GoTo ReplaceDoubleSpace
            End If
        Else
            ' Unchecking puts back whatever text is held in SameAddress rather than clearing the
            ' box.
            txtDedAddress.Text = SameAddress
        End If
    End Sub
    Private Sub CmbRecipientType_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs)
        ' Uses the same PAN gate as the non-resident handler. When a real PAN is present, the
        ' selection is not stored and visibility is left as it is.
        If TextBoxPANNo.Text.Trim.Length = 0 Or TextBoxPANNo.Text.Trim = "PANNOTAVBL".Trim Or TextBoxPANNo.Text.Trim = "PANINVALID" Or TextBoxPANNo.Text.Trim = "PANAPPLIED" Then
            ' Stores the selected recipient type in RecptType1 before it is matched. SelectedValue
            ' must be non-null here, because ToString is called on it.
            RecptType1 = CmbRecipientType.SelectedValue.ToString()
            Select Case RecptType1
                ' These recipient types show the extra fields together with chkSameAddress. Any
                ' other value hides all of them, so the checkbox's visibility follows the same
                ' rule as the fields.
                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution", "Individual", "Non-Resident HUF", "Firm", "Non-Resident", "Co-operative Society", "Local Authority"
                    lblDedAddress.Visible = True
                    lblDedContactNo.Visible = True
                    lblDedTIN.Visible = True
                    txtDedContactNo.Visible = True
                    txtDedAddress.Visible = True
                    txtDedTIN.Visible = True
                    chkSameAddress.Visible = True
                Case Else
                    lblDedAddress.Visible = False
                    lblDedContactNo.Visible = False
                    lblDedTIN.Visible = False
                    txtDedContactNo.Visible = False
                    txtDedAddress.Visible = False
                    txtDedTIN.Visible = False
                    chkSameAddress.Visible = False
            End Select
        End If
    End Sub
    Private Sub cmbresStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles cmbresStatus.SelectedIndexChanged
        ' Index 0 enables the permanent-establishment dropdown. Index 1 clears and disables it,
        ' and any other index, including -1, leaves it unchanged.
        If (cmbresStatus.SelectedIndex = 0) Then

            cmbPermanentestablishment.Enabled = True

        ElseIf (cmbresStatus.SelectedIndex = 1) Then

            ' The selection is cleared before the dropdown is disabled, so a disabled dropdown
            ' never keeps an earlier choice.
            cmbPermanentestablishment.SelectedIndex = -1

            cmbPermanentestablishment.Enabled = False

        End If
    End Sub

End Class

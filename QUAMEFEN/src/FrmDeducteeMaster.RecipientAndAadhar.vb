' Reacts to choices and clicks on the deductee form. A recipient-type choice shows or hides the
' address, contact and TIN fields when the PAN is blank or a placeholder, and a residency choice
' keeps the resident radio buttons and the permanent-establishment box in step. AddToolTip shows a
' timed balloon tip on a control. The PAN link asks for an Aadhar number and opens a link-status
' dialog, reopening it once if the shared IsError flag is set.
Option Compare Text
Imports Telerik.WinControls.UI
Partial Public Class FrmDeducteeMaster
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub CmbRecipientType_SelectedIndexChanged(sender As Object, e As Data.PositionChangedEventArgs) Handles CmbRecipientType.SelectedIndexChanged
        ' Visibility only changes when the PAN is empty or a placeholder; Option Compare Text
        ' makes these comparisons ignore case. With a real PAN the fields keep their current
        ' state, but CheckPanWithRecepType runs either way.
        If TextBoxPANNo.Text.Trim.Length = 0 Or TextBoxPANNo.Text.Trim = "PANNOTAVBL".Trim Or TextBoxPANNo.Text.Trim = "PANINVALID" Or TextBoxPANNo.Text.Trim = "PANAPPLIED" Then
            RecptType1 = CmbRecipientType.SelectedValue.ToString
            Select Case RecptType1
                ' Each listed type shows the same eight address, contact and TIN controls, and
                ' every other type hides them.
                Case "UTI", "Life Insurance Corporation", "Banking/Financial Institution", "Non-Domestic Company", "Offshore Fund", "Foreign Institution", "Individual", "Non-Resident HUF", "Firm", "Non-Resident", "Co-operative Society", "Local Authority"
                    Me.lblDedAddress.Visible = True
                    Me.lblDedContactNo.Visible = True
                    Me.lblDedTIN.Visible = True
                    Me.txtDedContactNo.Visible = True
                    Me.txtISDCode.Visible = True
                    Me.txtDedAddress.Visible = True
                    Me.txtDedTIN.Visible = True
                    Me.chkSameAddress.Visible = True
                Case Else
                    Me.lblDedAddress.Visible = False
                    Me.lblDedContactNo.Visible = False
                    Me.lblDedTIN.Visible = False
                    Me.txtDedContactNo.Visible = False
                    Me.txtISDCode.Visible = False
                    Me.txtDedAddress.Visible = False
                    Me.txtDedTIN.Visible = False
                    Me.chkSameAddress.Visible = False
            End Select
        End If
        CheckPanWithRecepType()
    End Sub

    Private Sub cmbresStatus_SelectedIndexChanged(sender As Object, e As Data.PositionChangedEventArgs) Handles cmbresStatus.SelectedIndexChanged
        ' Index 0 counts as non-resident and enables the permanent-establishment box. Index 1, or
        ' -1 for no selection, counts as resident and clears and disables that box. Any other
        ' index changes nothing.
        If cmbresStatus.SelectedIndex = 0 Then
            cmbPermanentestablishment.Enabled = True
            RdbNonResident.Checked = True
            RdbResident.Checked = False
        ElseIf cmbresStatus.SelectedIndex = 1 Or cmbresStatus.SelectedIndex = -1 Then
            RdbResident.Checked = True
            RdbNonResident.Checked = False
            cmbPermanentestablishment.SelectedIndex = -1
            cmbPermanentestablishment.Enabled = False
        End If
    End Sub

    Private Sub RadLabel3_MouseHover(sender As Object, e As EventArgs)

    End Sub


    Public Sub AddToolTip(strObject As Control, strTitleTxt As String, Optional strMsgTxt As String = "This is mandatory field.", Optional strIconType As String = "info")
        Try
            ' The icon is picked by substring checks in order, so the last match wins: "info warn"
            ' gives Warning. If nothing matches, tl keeps its previous icon.
            tl.IsBalloon = True
            tl.Active = True
            If strIconType.ToLower.Contains("info") Then
                tl.ToolTipIcon = ToolTipIcon.Info
            End If
            If strIconType.ToLower.Contains("err") Then
                tl.ToolTipIcon = ToolTipIcon.Error
            End If
            If strIconType.ToLower.Contains("warn") Then
                tl.ToolTipIcon = ToolTipIcon.Warning
            End If
            If strIconType.ToLower.Contains("none") Then
                tl.ToolTipIcon = ToolTipIcon.None
            End If
            tl.ToolTipTitle = strTitleTxt
            tl.SetToolTip(strObject, strMsgTxt)
            ' Position is the control location minus the form location minus 40. A control at
            ' (300,200) on a form at (100,50) gives (160,110), shown for 5000 ms.
            tl.Show(strMsgTxt, strObject, New Point(strObject.Location.X - Me.Location.X - 40, strObject.Location.Y - Me.Location.Y - 40), 5000)
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Public Shared IsError As Boolean
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Length is checked on the untrimmed text.
        If Me.TextBoxPANNo.Text.Length = 10 Then
            ' Only PANNOTAVBL and PANAPPLIED skip the prompt silently.
            If Me.TextBoxPANNo.Text.Trim.ToUpper <> "PANNOTAVBL" And Me.TextBoxPANNo.Text.Trim.ToUpper <> "PANAPPLIED" Then
                Dim val1 As String = InputBox("Please provide Aadhar Number linked with PAN", "Please Input value")
                ' InputBox returns an empty string on Cancel, so cancelling does nothing.
                If val1.Trim <> "" Then
                    Dim i As Integer = 0
                    ' IsError is cleared before each dialog. The dialog opens at most twice: if
                    ' the flag is set after the first, the loop waits one second and reopens it,
                    ' and after the second it exits.
                    Do
                        IsError = False
                        Using frm As New QUAMEFEN.frmPanAadharLinkStatus(TextBoxPANNo.Text.Trim, val1, False)
                            frm.ShowDialog(Me)
                        End Using
                        i += 1
                        If IsError = True And i < 2 Then
                            System.Threading.Thread.Sleep(1000)
                        Else
                            Exit Do
                        End If
                    Loop
                Else
                End If
            End If
        Else
            ShowMessage("Please check PAN number.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub
End Class

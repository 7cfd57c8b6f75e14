' Saves or cancels the 2018 salary details form and refreshes the salary list whenever it closes.
' The Save handler stops if any ChapterVIA or allowance panel is still open, or if the PAN holds a
' placeholder value while CmbYesNo is No. Otherwise it fills blank key columns in the three detail
' grids, copies the standard-deduction flag and calls Savesalary. The form closes only when that
' call succeeds. Text-mode comparison makes every string "=" in this file case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Closes without saving, but the FormClosing handler below still refreshes the salary list.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, including after a successful save, so the FrmEditSalary grid always
    ''' reloads with the latest data.
    ''' </summary>
    Private Sub FrmSalaryDetails2018_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        FrmEditSalary.fillgrid()
    End Sub

    Private Sub FrmSalaryDetails2018_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' The active control's ToString starts with its full type name, so only Telerik text boxes
        ' turn Enter into Tab; other controls keep Enter. Handled stops the Enter from reaching
        ' the box.
        If e.KeyChar = vbCr And Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
            SendKeys.Send(vbTab)
            e.Handled = True
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer

        Try

            ' An open panel means ChapterVIA or allowance edits are still pending, so saving is
            ' blocked until they are confirmed.
            If PnlChapVIA80C.Visible Or PnlChapterVIAOthers.Visible Or PnlAllowances.Visible Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            ' These three words are placeholders rather than real PANs, and they require Yes in
            ' CmbYesNo. For example, "panapplied" with "No" shows the message, focuses the combo
            ' and stops the save.
            Select Case Trim(TxtPAN.Text).ToString.ToUpper
                Case "PANINVALID", "PANNOTAVBL", "PANAPPLIED"
                    If Trim(CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                        ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        CmbYesNo.Focus()
                        Exit Sub
                    End If
                Case Else

            End Select


            ' Only blank cells are filled, so rows loaded from earlier saves keep their Rowid.
            ' Convert.ToString turns Nothing into "", so empty new rows are caught too.
            For i = 0 To DGVAllowances.RowCount - 1

                If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                End If

                If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If

                If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("Rowid").Value = Guid.NewGuid().ToString()
                End If

                If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                End If
            Next

            For i = 0 To DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                End If

                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                End If

                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = Guid.NewGuid().ToString()
                End If
            Next

            For i = 0 To DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                End If

                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                End If

                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = Guid.NewGuid().ToString()
                End If

                ' Other-section rows with no section entered are saved under "Others".
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                End If

            Next

            ' The checkbox value is copied just before saving, so the save uses the current
            ' setting.
            SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked

            ' When Savesalary returns False, the form stays open so the user can correct and
            ' retry. Exceptions are shown as a message by the Catch below.
            If SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) Then
                Me.Close()
            End If

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

End Class

' Handles the cancel, close and save actions of the salary details form. Whenever this form
' closes, the salary edit form is shown again. Save refuses to run while any detail panel is open.
' It then stamps blank key cells in the allowance and Chapter VIA grids and calls
' SalaryObject.Savesalary. The form closes only when that call returns True.
Option Compare Text

Partial Public Class FrmSalaryDetails
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub FrmSalaryDetails_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing fires on every close path, so the edit form reappears after both cancel and
        ' a successful save.
        FrmEditSalary.Show()
    End Sub

    Private Sub FrmSalaryDetails_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' With Option Compare Text, the "=" test compares case-insensitively. Enter is swapped for
        ' Tab only when the active control's string form starts with the RadTextBox type name.
        ' Setting Handled stops the original Enter from reaching the control.
        If CStr(e.KeyChar) = vbCr And ActiveControl.ToString().StartsWith("Telerik.WinControls.UI.RadTextBox") Then
            System.Windows.Forms.SendKeys.Send(vbTab)
            e.Handled = True
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' A visible panel means its detail edit is still open. Save stops here and nothing in
            ' the grids is changed.
            If Me.PnlChapVIA80C.Visible = True Or Me.PnlChapterVIAOthers.Visible = True Or Me.PnlAllowances.Visible = True Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' Only blank cells are filled, so rows that already carry ids keep them.
            ' Convert.ToString turns Nothing and DBNull into "", so both count as blank. New rows
            ' get the organisation, the current salary id, a fresh GUID row id and finy.
            For i As Integer = 0 To Me.DGVAllowances.RowCount - 1
                If Convert.ToString(Me.DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then
                    Me.DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(Me.DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then
                    Me.DGVAllowances.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(Me.DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then
                    Me.DGVAllowances.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString()
                End If
                If Convert.ToString(Me.DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then
                    Me.DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                End If
            Next
            ' This loop stamps the same keys as the allowances loop, but the 80C grid gets no
            ' financial year.
            For i As Integer = 0 To Me.DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(Me.DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "" Then
                    Me.DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                End If
                If Convert.ToString(Me.DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "" Then
                    Me.DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(Me.DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then
                    Me.DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = System.Guid.NewGuid.ToString()
                End If
            Next
            For i As Integer = 0 To Me.DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then
                    Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                End If
                If Convert.ToString(Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then
                    Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then
                    Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = System.Guid.NewGuid.ToString()
                End If
                ' A blank section in the other-deductions grid defaults to "Others".
                If Convert.ToString(Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then
                    Me.DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                End If
            Next
            ' On False the form stays open with all stamped values kept.
            If SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) = True Then
                Me.Close()
            End If
        Catch ex As Exception
            ' Any exception from stamping or saving is only shown to the user, and the form stays
            ' open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
End Class

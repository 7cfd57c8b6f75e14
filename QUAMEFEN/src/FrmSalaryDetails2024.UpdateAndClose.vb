' Saves or discards the salary details form. Cancel closes it, and every close, whether by cancel,
' by a successful save or by the window's own close, refreshes the grid on FrmEditSalary through
' fillgrid. Enter in a Telerik text box moves focus like Tab. Save refuses to run while a
' ChapterVIA or Allowances panel is still open, then checks the PAN rule. It then fills missing
' key columns in the three grids and hands everything to SalaryObject.Savesalary. Option Compare
' Text makes the = and Select Case string tests below case-insensitive.
Option Compare Text
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports TaxProViewModels
Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub FrmSalaryDetails2024_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close path, so the calling form's grid is reloaded after a cancel as well
        ' as after a save.
        FrmEditSalary.fillgrid()
    End Sub

    Private Sub FrmSalaryDetails2024_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' vbCr is the Enter key. The type test matches controls whose string form begins with the
        ' RadTextBox type name, so Enter still behaves normally in other controls.
        If e.KeyChar = vbCr And Me.ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
            SendKeys.Send(vbTab)
            ' Marking the key handled keeps the carriage return from also reaching the text box.
            e.Handled = True
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try


            ' A visible panel means a ChapterVIA or Allowances edit has not been committed yet.
            ' Saving now would lose that edit, so the save stops here.
            If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            'validate pan yes no
            Select Case Trim(TxtPAN.Text).ToString.ToUpper
                ' These PAN placeholder values are accepted only when the Yes/No choice is Yes.
                ' Any other PAN passes through Case Else unchecked.
                Case "PANINVALID", "PANNOTAVBL", "PANAPPLIED"
                    If Trim(CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                        ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        CmbYesNo.Focus()
                        Exit Sub
                    End If
                Case Else
            End Select


            'fill organisation id if blank in Allowances grid
            Dim iall As Integer
            ' Convert.ToString returns an empty string for Nothing and DBNull, so null cells count
            ' as blank. Only blank cells are filled, and existing keys are kept.
            For iall = 0 To DGVAllowances.RowCount - 1
                If Convert.ToString(DGVAllowances.Rows(iall).Cells("Orgid").Value) = "" Then
                    DGVAllowances.Rows(iall).Cells("Orgid").Value = Orgid
                End If

                If Convert.ToString(DGVAllowances.Rows(iall).Cells("Salaryid").Value) = "" Then
                    DGVAllowances.Rows(iall).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If

                If Convert.ToString(DGVAllowances.Rows(iall).Cells("Rowid").Value) = "" Then
                    ' Each row without a Rowid gets its own fresh GUID, so new rows never share a
                    ' key.
                    DGVAllowances.Rows(iall).Cells("Rowid").Value = Guid.NewGuid.ToString()
                End If

                If Convert.ToString(DGVAllowances.Rows(iall).Cells("FinYear").Value) = "" Then
                    DGVAllowances.Rows(iall).Cells("FinYear").Value = finy
                End If


            Next

            ' Same filling for the 80C grid, but without a financial year column.
            For iall = 0 To DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(DgvChapterVIA80C.Rows(iall).Cells("ColumnOrgID80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(iall).Cells("ColumnOrgID80C").Value = Orgid
                End If

                If Convert.ToString(DgvChapterVIA80C.Rows(iall).Cells("ColumnSalaryid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(iall).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                End If


                If Convert.ToString(DgvChapterVIA80C.Rows(iall).Cells("ColumnRowid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(iall).Cells("ColumnRowid80C").Value = Guid.NewGuid.ToString()
                End If


            Next

            For iall = 0 To DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(DgvChapterVIAOthers.Rows(iall).Cells("ColumnOrgIDOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(iall).Cells("ColumnOrgIDOther").Value = Orgid
                End If

                If Convert.ToString(DgvChapterVIAOthers.Rows(iall).Cells("ColumnSalaryidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(iall).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                End If

                If Convert.ToString(DgvChapterVIAOthers.Rows(iall).Cells("ColumnRowidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(iall).Cells("ColumnRowidOther").Value = Guid.NewGuid.ToString()
                End If

                If Convert.ToString(DgvChapterVIAOthers.Rows(iall).Cells("ColumnSectionOther").Value) = "" Then
                    ' Rows in the other-sections grid with no section are saved under the label
                    ' "Others".
                    DgvChapterVIAOthers.Rows(iall).Cells("ColumnSectionOther").Value = "Others"
                End If


            Next

            'save the standard Deduction Information

            SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked


            'Save the salary object
            If SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) Then
                ' The form closes only when Savesalary returns True. On False it stays open with
                ' the grid defaults already written.
                Me.Close()
            End If

        Catch ex As Exception

            ' Any exception from the checks, the grid filling or the save is shown as a message,
            ' and the form stays open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)

        End Try

    End Sub

End Class

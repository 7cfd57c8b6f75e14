' Holds the close and save handlers of the salary details form; Option Compare Text makes plain
' string comparisons here case-insensitive. Saving first checks that no ChapterVIA or allowance
' panel is open and that the PAN answer fits, then fills blank key cells in the three detail
' grids, and calls Savesalary. Every close, by either button, refreshes the grid of FrmEditSalary.
Option Compare Text

Imports Telerik.WinControls
Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2013
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, whether or not a save happened, so the list grid shows the latest
    ''' stored data.
    ''' </summary>
    Private Sub FrmSalaryDetails_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        FrmEditSalary.fillgrid()
    End Sub

    Private Sub FrmSalaryDetails_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Enter inside a RadTextBox is turned into Tab so focus moves to the next control; the
        ' type is matched by the start of ActiveControl's string form.
        If e.KeyChar = vbCr And ActiveControl.ToString.StartsWith("Telerik.WinControls.UI.RadTextBox") Then
            SendKeys.Send(vbTab)
            e.Handled = True
        End If
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' Saving stops while any detail panel is open, since edits in it may not be stored
            ' yet.
            If PnlChapVIA80C.Visible = True Or PnlChapterVIAOthers.Visible = True Or PnlAllowances.Visible = True Then
                ShowMessage("First save the ChapterVIA and Allowances detail to Save the salary Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' The PAN text is trimmed and upper-cased; the three placeholder codes require
            ' CmbYesNo to be something other than "NO". For example, PAN "panapplied" with "No" is
            ' rejected.
            Select Case Trim(TxtPAN.Text).ToString.ToUpper
                Case "PANINVALID", "PANNOTAVBL", "PANAPPLIED"
                    If Trim(CmbYesNo.Text).ToString.ToUpper = "NO".ToUpper Then
                        ShowMessage("Select Yes in case of invalid PAN ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        CmbYesNo.Focus()
                        Exit Sub
                    End If
                Case Else

            End Select
            ' Only blank cells are filled, so rows already stored keep their ids; each new
            ' allowance row gets the org id, salary id, a fresh GUID and the current financial
            ' year.
            For i As Integer = 0 To DGVAllowances.RowCount - 1
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Orgid").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("Orgid").Value = Orgid
                End If
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Salaryid").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("Salaryid").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DGVAllowances.Rows(i).Cells("Rowid").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("Rowid").Value = System.Guid.NewGuid.ToString
                End If
                If Convert.ToString(DGVAllowances.Rows(i).Cells("FinYear").Value) = "" Then
                    DGVAllowances.Rows(i).Cells("FinYear").Value = finy
                End If
            Next
            ' 80C rows get the same keys but no financial year.
            For i As Integer = 0 To DgvChapterVIA80C.RowCount - 1
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnOrgID80C").Value = Orgid
                End If
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnSalaryid80C").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value) = "" Then
                    DgvChapterVIA80C.Rows(i).Cells("ColumnRowid80C").Value = System.Guid.NewGuid.ToString
                End If
            Next
            ' Other-section rows also default their section to "Others" when blank.
            For i As Integer = 0 To DgvChapterVIAOthers.RowCount - 1
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnOrgIDOther").Value = Orgid
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnSalaryidOther").Value = SalaryObject.Salaryid
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnRowidOther").Value = System.Guid.NewGuid.ToString
                End If
                If Convert.ToString(DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value) = "" Then
                    DgvChapterVIAOthers.Rows(i).Cells("ColumnSectionOther").Value = "Others"
                End If
            Next
            ' When Savesalary returns False the form stays open for correction; a True result
            ' closes it, which fires the grid refresh.
            If SalaryObject.Savesalary(Orgid, My.Settings.gCurrentUserID) = True Then

                Me.Close()
            End If

        Catch ex As Exception
            ' Any error is shown as its message and the form stays open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub


End Class

' Validates edited cells of dgv against a regular expression stored in each column's Tag. A failed
' check sets the cell's ErrorText rather than cancelling the edit, so the value stays in place but
' is flagged. The constructor switches the form window to composited painting. Context menus
' opened from row header cells are suppressed on both grids. Data errors on dgv are kept from
' being thrown. With Option Compare Text, every = comparison of strings here ignores case.
Option Compare Text
Imports Telerik.WinControls.UI
Imports System.Windows.Forms
Imports System.Text
Imports System.Text.RegularExpressions

Partial Public Class FrmImportExcelRevised
    Inherits Telerik.WinControls.UI.RadForm

    Dim StateData As New GenricClass.State
    Dim RType As New GenricClass.RecipientType
    Dim eMode As Boolean = False

    Private Sub dgv_CellValidating(ByVal sender As Object, ByVal e As CellValidatingEventArgs) Handles dgv.CellValidating
        Dim strFieldFormat As String = ""
        ' An empty or missing Tag means the column has no format, and the Else branch clears any
        ' earlier error on the cell.
        strFieldFormat = dgv.Columns(e.ColumnIndex).Tag

        If Not (strFieldFormat = "") Then
            ' Any exception inside this block is swallowed, leaving the cell's ErrorText as it
            ' was.
            Try
                If Not IsNothing(e.Value) Then
                    ' Empty values get no check, so an error set earlier on the cell stays.
                    If Not Convert.ToString(e.Value) = "" Then
                        If strFieldFormat = "^[A-Za-z]{5}[0-9]{4}[A-Za-z]{1}$" Then
                            ' The upper-cased text goes back into the cell, but the checks below
                            ' still read e.Value. Because of Option Compare Text, "pannotreqd"
                            ' matches the fixed codes too.
                            dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = UCase(Convert.ToString(e.Value))
                            If e.Value = "PANNOTREQD" Or e.Value = "PANNOTAVBL" Or e.Value = "PANAPPLIED" Then
                                dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = ""
                            Else
                                ' For example, "ABCDE1234F" matches (five letters, four digits,
                                ' one letter), while "ABCD12345F" fails and gets the error text.
                                If Not System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(e.Value), strFieldFormat) Then
                                    dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please check the format of data."
                                Else
                                    dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = ""
                                End If
                            End If
                        Else
                            If Not System.Text.RegularExpressions.Regex.IsMatch(Convert.ToString(e.Value), strFieldFormat) Then
                                dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please check the format of data."
                            Else
                                dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = ""
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        Else
            dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = ""
        End If
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' OR-ing keeps the existing extended style flags and adds only composited painting, which
        ' double-buffers child drawing and reduces flicker.
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
    End Sub
    Private Sub Dgv_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles dgv.ContextMenuOpening
        ' Only menus opened from row header cells are cancelled; data cells keep their menu.
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
    Private Sub dgv_DataError(sender As Object, e As GridViewDataErrorEventArgs) Handles dgv.DataError
        ' Without this the grid raises data errors as exceptions.
        e.ThrowException = False
    End Sub
    Private Sub dgvErrorList_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles dgvErrorList.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
End Class

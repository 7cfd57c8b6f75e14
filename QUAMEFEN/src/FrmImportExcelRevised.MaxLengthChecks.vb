' Checks every editable text-box cell of the grid dgv against its column's MaxLength and against a
' regular expression kept in the column's Tag, adding messages to dgvErrorList through
' AddGridText. Both routines walk the grid row by row, then column by column, and apply the same
' checks. checkMaxLength1 reads Roundoffsalflag and also lets the column headed "333" through from
' financial year 2013 on, while checkMaxLength2 reads roundoffanxflag instead. A cell that fails
' the length check skips the pattern check, so each cell gets at most one message. Option Compare
' Text makes the pattern and header equality tests below case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports GenerateSelectionQuary
Imports System.Net.Http
Imports Newtonsoft.Json

Partial Public Class FrmImportExcelRevised
    Inherits Telerik.WinControls.UI.RadForm

#Region "checkvalidstring 15_j"

    ''' <summary>
    ''' Uses Roundoffsalflag to choose which pattern failures are excused.
    ''' </summary>
    Private Sub checkMaxLength1()
        For i As Integer = 0 To dgv.RowCount - 1
            For j As Integer = 0 To dgv.ColumnCount - 1
                Dim column As Telerik.WinControls.UI.GridViewColumn = DirectCast(dgv.Columns(j), Telerik.WinControls.UI.GridViewColumn)
                ' Read-only columns are never validated, whatever their content.
                If column.ReadOnly Then Continue For
                If TypeOf column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                    Dim txtcolumn As Telerik.WinControls.UI.GridViewTextBoxColumn = DirectCast(column, Telerik.WinControls.UI.GridViewTextBoxColumn)
                    Dim maxlength = txtcolumn.MaxLength
                    If maxlength > 0 Then
                        ' Length is measured after trimming, so surrounding spaces never count:
                        ' with MaxLength 5, "  abcde " passes and "abcdef" fails.
                        If (Convert.ToString(dgv.Rows(i).Cells(j).Value).Trim().Length > maxlength) Then
                            ' Values that read as dates, or carry a midnight time part, are
                            ' excused from the length limit. Because no Continue For follows, they
                            ' still go on to the pattern check.
                            If (Convert.ToString(dgv.Rows(i).Cells(j).Value).Contains("12:00:00 AM") Or IsDate(dgv.Rows(i).Cells(j).Value)) Then
                            Else
                                AddGridText(i, txtcolumn.HeaderText, txtcolumn.FieldName, txtcolumn.HeaderText & " Length cannot be greater than " & maxlength & " characters", dgvErrorList)
                                Clslogger.LogInfo(Convert.ToString(dgv.Rows(i).Cells(j).Value))
                                ' Continue For moves on to the next column of the same row, so
                                ' this cell gets no pattern message as well.
                                Continue For
                            End If

                        End If
                    End If
                    ' An empty Tag means the column has no format rule.
                    Dim pattern = CStr(txtcolumn.Tag)
                    If pattern.Length > 0 Then
                        ' Blank or whitespace-only cells are not pattern-checked.
                        If Convert.ToString(dgv.Rows(i).Cells(j).Value).Trim().Length > 0 Then
                            If Not Regex.IsMatch(Convert.ToString(dgv.Rows(i).Cells(j).Value).Trim(), pattern) Then
                                ' With the flag off, the two-decimal pattern gets the
                                ' negative-number exception; with it on, the comma-digit pattern
                                ' does.
                                If Roundoffsalflag = False Then
                                    ' This pattern has no end anchor, so it matches any value that
                                    ' begins with a digit. For example, "12.345x" passes, and only
                                    ' values that do not start with a digit reach here.
                                    If pattern = "^[0-9]+(\.[0-9][0-9]?)?" Then
                                        ' Negative numbers are accepted. For example, "-250.5"
                                        ' fails the pattern but is numeric and below zero, so no
                                        ' message is added. AndAlso keeps the late-bound
                                        ' comparison from running on non-numeric text.
                                        If IsNumeric(dgv.Rows(i).Cells(j).Value) AndAlso dgv.Rows(i).Cells(j).Value < 0 Then
                                            Continue For
                                        End If
                                        AddGridText(i, txtcolumn.HeaderText, txtcolumn.FieldName, txtcolumn.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                    Else
                                        ' From financial year 2013 on, format failures in the
                                        ' column headed "333" are ignored.
                                        If gCurrentFinyear >= 2013 And txtcolumn.HeaderText = "333" Then
                                            Continue For
                                        End If
                                        AddGridText(i, txtcolumn.HeaderText, txtcolumn.FieldName, txtcolumn.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                    End If
                                Else
                                    ' This pattern allows only digits and commas. For example,
                                    ' "-1,200" fails on the minus sign, but IsNumeric accepts it
                                    ' and it is below zero, so it is let through.
                                    If pattern = "^([0-9]|[,])*$" Then
                                        If IsNumeric(dgv.Rows(i).Cells(j).Value) AndAlso dgv.Rows(i).Cells(j).Value < 0 Then
                                            Continue For
                                        End If
                                        AddGridText(i, txtcolumn.HeaderText, txtcolumn.FieldName, txtcolumn.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                    Else
                                        AddGridText(i, txtcolumn.HeaderText, txtcolumn.FieldName, txtcolumn.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                    End If
                                End If

                            End If
                        End If

                    End If
                ElseIf column.ToString().Contains("DataGridViewComboBoxColumn") Then
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same checks as checkMaxLength1, but driven by roundoffanxflag and with no exception for the
    ''' "333" column.
    ''' </summary>
    Private Sub checkMaxLength2()
        For i As Integer = 0 To dgv.RowCount - 1
            For j As Integer = 0 To dgv.ColumnCount - 1
                Dim column As Telerik.WinControls.UI.GridViewColumn = DirectCast(dgv.Columns(j), Telerik.WinControls.UI.GridViewColumn)
                If column.ReadOnly Then Continue For
                If TypeOf column Is Telerik.WinControls.UI.GridViewTextBoxColumn Then
                    Dim txtcolumn As Telerik.WinControls.UI.GridViewTextBoxColumn = DirectCast(column, Telerik.WinControls.UI.GridViewTextBoxColumn)
                    Dim maxlength = txtcolumn.MaxLength
                    If maxlength > 0 Then
                        If (Convert.ToString(dgv.Rows(i).Cells(j).Value).Trim().Length > maxlength) Then
                            If (Convert.ToString(dgv.Rows(i).Cells(j).Value).Contains("12:00:00 AM") Or IsDate(dgv.Rows(i).Cells(j).Value)) Then
                            Else
                                AddGridText(i, txtcolumn.HeaderText, txtcolumn.FieldName, txtcolumn.HeaderText & " Length cannot be greater than " & maxlength & " characters", dgvErrorList)
                                Clslogger.LogInfo(Convert.ToString(dgv.Rows(i).Cells(j).Value))
                                ' Skips the pattern check for this cell, so a length failure is
                                ' its only message.
                                Continue For
                            End If

                        End If
                    End If
                    Dim pattern = CStr(txtcolumn.Tag)
                    If pattern.Length > 0 Then
                        If Convert.ToString(dgv.Rows(i).Cells(j).Value).Trim().Length > 0 Then
                            If Not Regex.IsMatch(Convert.ToString(dgv.Rows(i).Cells(j).Value).Trim(), pattern) Then
                                ' Flag off: only negative numbers under the two-decimal pattern
                                ' are excused. Flag on: only negative numbers under the
                                ' comma-digit pattern.
                                If roundoffanxflag = False Then
                                    If pattern = "^[0-9]+(\.[0-9][0-9]?)?" Then
                                        ' A leading minus sign is what makes the unanchored
                                        ' two-decimal pattern fail, so this catches negative
                                        ' values such as "-75".
                                        If IsNumeric(dgv.Rows(i).Cells(j).Value) AndAlso dgv.Rows(i).Cells(j).Value < 0 Then
                                            Continue For
                                        End If
                                        AddGridText(i, txtcolumn.HeaderText, txtcolumn.FieldName, txtcolumn.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                    Else
                                        ' Every other pattern failure is reported, whatever the
                                        ' column.
                                        AddGridText(i, txtcolumn.HeaderText, txtcolumn.FieldName, txtcolumn.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                    End If
                                Else
                                    If pattern = "^([0-9]|[,])*$" Then
                                        ' Negative numbers such as "-1,500" are let through under
                                        ' the comma-digit pattern.
                                        If IsNumeric(dgv.Rows(i).Cells(j).Value) AndAlso dgv.Rows(i).Cells(j).Value < 0 Then
                                            Continue For
                                        End If
                                        AddGridText(i, txtcolumn.HeaderText, txtcolumn.FieldName, txtcolumn.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                    Else
                                        ' With the flag on, failures of any other pattern are
                                        ' always reported.
                                        AddGridText(i, txtcolumn.HeaderText, txtcolumn.FieldName, txtcolumn.HeaderText & " has invalid data. Kindly check the format of data.", dgvErrorList)
                                    End If
                                End If

                            End If
                        End If

                    End If
                ElseIf column.ToString().Contains("DataGridViewComboBoxColumn") Then
                End If
            Next
        Next
    End Sub
#End Region
    
End Class

' Reworks and totals the rows of the DgvChapterVIAOthers grid when Button11 is clicked. Option
' Compare Text makes every string comparison here case-insensitive, including the Select Case
' matches on the section name in cell 3, so a differently cased name still reaches its case. For
' each row with both a section name and a gross amount (cell 5), the handler fills blank
' qualifying (cell 6) and deductible (cell 7) amounts, caps them per section, and clamps them to
' the gross and qualifying amounts. It then hides PnlChapterVIAOthers and writes the rounded sum
' of the deductible column into TxtFld9II.
Option Compare Text

Partial Public Class FrmSalaryDetails
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Each row goes through three Select Case passes in a fixed order: fill blanks in cells 6 and
    ''' 7, cap cell 6, then cap cell 7. Cell 7 is only copied from cell 6 after cell 6 has been
    ''' capped, so a blank deductible amount inherits the capped qualifying amount rather than the
    ''' raw gross.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Starts at zero as a Double and is only added to in the second loop, after every row has
        ' been adjusted.
        Dim TotalDeduction As Double
        Dim IntRow As Integer
        For IntRow = 0 To DgvChapterVIAOthers.Rows.Count - 1
            ' The first cell with error text stops the whole handler. The panel stays open and the
            ' total is left unchanged, but rows before the faulty one have already been rewritten
            ' by the passes below.
            If DgvChapterVIAOthers.Rows(IntRow).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If DgvChapterVIAOthers.Rows(IntRow).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If DgvChapterVIAOthers.Rows(IntRow).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            'Set deductible Amount equal to gross or qualified amount
            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(3).Value) Then
            ElseIf IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) Then
            Else


                ' First pass: for the capped sections only blank cells are filled, so a value the
                ' user typed survives here and is only reduced by the cap passes further down.
                Select Case CStr(DgvChapterVIAOthers.Rows(IntRow).Cells(3).Value)
                    Case "Deduction under section 80GGA"
                        ' Unlike the other sections, 80GGA overwrites cells 6 and 7 whether or not
                        ' they are blank. From financial year 2012 both take Val of the gross,
                        ' which yields 0 for text that does not start with a number.
                        If gCurrentFinyear >= 2012 Then
                            If Val(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value)
                            End If
                        Else
                            ' Before 2012 the section is zeroed out entirely, including the gross,
                            ' so the row adds nothing to the total.
                            DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 0
                        End If
                    Case "Deduction under section 80EE"
                        ' As in the other capped sections, only blank cells are filled: with the
                        ' gross at or below 100000, with the cap above it.
                        If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) > 100000 Then
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 100000
                            End If

                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 100000
                            End If
                        Else
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) Then DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value)
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) Then DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value)
                        End If

                    ' No fill and no cap for 80DDB, so the catch-all below copies the gross into
                    ' cell 6, and cell 7 then copies cell 6.
                    Case "Deduction under section 80DDB"

                    Case "Deduction under section 80CCG"
                        ' Above 50000, blank amounts default to the 25000 cap. At or below it they
                        ' default to half the gross: gross 20000 gives 10000, and gross 60000
                        ' gives 25000.
                        If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) > 50000 Then
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 25000
                            End If
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 25000
                            End If
                        Else
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = (CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) / 2)
                            End If
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = (CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) / 2)
                            End If
                        End If
                    Case "Deduction under section 80CCF"
                        ' Gross 15000 leaves blank cells at 15000, while gross 35000 fills them
                        ' with the 20000 cap.
                        If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) > 20000 Then
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 20000
                            End If

                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 20000
                            End If
                        Else
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                            End If

                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                            End If
                        End If
                    Case "Deduction under section 80D"
                        ' Gross 55000 fills blank cells with 40000, while gross 30000 copies 30000
                        ' into them.
                        If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) > 40000 Then
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 40000
                            End If

                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 40000
                            End If
                        Else
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                            End If

                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                            End If
                        End If
                    Case "Deduction under section 80DD"
                        ' Same 100000 limit as 80EE and 80U, applied the same way.
                        If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) > 100000 Then
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 100000
                            End If

                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 100000
                            End If
                        Else
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                            End If

                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                            End If
                        End If
                    Case "Deduction under section 80GG"
                        ' Gross 30000 fills blank cells with 24000, while gross 18000 copies 18000
                        ' into them.
                        If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) > 24000 Then
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 24000
                            End If

                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 24000
                            End If
                        Else
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                            End If

                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                            End If
                        End If
                    Case "Deduction under section 80U"
                        If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) > 100000 Then
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 100000
                            End If

                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 100000
                            End If
                        Else
                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                            End If

                            If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                            End If
                        End If
                    ' Unlisted section names have no cap in any pass: blank cells take the gross,
                    ' and only the final clamps to the gross and to cell 6 can reduce them.
                    Case Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) = True Then
                            DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                        End If

                        If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) = True Then
                            DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                        End If
                End Select

                ' Catch-all for cell 6, needed chiefly for 80DDB, whose case above does nothing.
                If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) Then
                    DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                End If
                If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(3).Value) Then
                    Exit Sub
                Else
                    ' Second pass caps only cell 6. CDbl needs cell 6 to hold something numeric,
                    ' which the fill steps above ensure unless the user typed non-numeric text.
                    Select Case CStr(DgvChapterVIAOthers.Rows(IntRow).Cells(3).Value)
                        ' 80GGA is recomputed exactly as in the first pass, so any cap or edit has
                        ' no effect on it.
                        Case "Deduction under section 80GGA"
                            If gCurrentFinyear >= 2012 Then
                                If Val(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) = 0 Then
                                    DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 0
                                Else
                                    DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value)
                                End If
                            Else
                                DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value = 0
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80EE"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 100000
                        ' No statutory cap is applied to 80DDB in this pass.
                        Case "Deduction under section 80DDB"

                        Case "Deduction under section 80CCG"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) > 25000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 25000

                        Case "Deduction under section 80CCF"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) > 20000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 20000
                        Case "Deduction under section 80D"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) > 40000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 40000
                        Case "Deduction under section 80DD"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 100000
                        Case "Deduction under section 80GG"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) > 24000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 24000
                        Case "Deduction under section 80U"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 100000

                    End Select
                End If

                ' A still-blank deductible amount takes the qualifying amount just capped, not the
                ' gross.
                If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) Then
                    DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value
                End If

                'Set deductible Amount equal to gross or qualified amount
                If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(3).Value) Then
                Else

                    If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) Then
                        DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value
                    End If

                    ' Third pass caps cell 7 with the same limits used for cell 6.
                    Select Case CStr(DgvChapterVIAOthers.Rows(IntRow).Cells(3).Value)
                        ' For 80GGA the deductible amount is again forced to Val of the gross, or
                        ' to zero before 2012.
                        Case "Deduction under section 80GGA"
                            If gCurrentFinyear >= 2012 Then
                                If Val(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) = 0 Then
                                    DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 0
                                Else
                                    DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value)
                                End If
                            Else
                                DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value = 0
                                DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 0
                            End If
                        Case "Deduction under section 80EE"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 100000
                        Case "Deduction under section 80DDB"

                        Case "Deduction under section 80CCG"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) > 25000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 25000
                        Case "Deduction under section 80CCF"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) > 20000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 20000
                        Case "Deduction under section 80D"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) > 40000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 40000
                        Case "Deduction under section 80DD"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 100000
                        Case "Deduction under section 80GG"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) > 24000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 24000
                        Case "Deduction under section 80U"
                            If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = 100000

                    End Select

                    ' Repeats the blank fills so that the CDbl comparisons below never see DBNull
                    ' in cells 6 or 7.
                    If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) Then
                        DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                    End If
                    If IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) Then
                        DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value
                    End If
                    'Set deductible Amount equal to gross or qualified amount
                    If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) > CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value) Then
                        DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(5).Value
                    End If
                    ' The clamp to gross comes after the statutory caps, so each amount ends as
                    ' the smallest of the entered value, the section limit and the gross (for
                    ' column 7, the qualifying amount, itself bounded by the gross). For
                    ' example, 80D with gross 30000 and deductible 45000 becomes 40000 in the
                    ' third pass and 30000 here.
                    If CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value) > CDbl(DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value) Then
                        DgvChapterVIAOthers.Rows(IntRow).Cells(7).Value = DgvChapterVIAOthers.Rows(IntRow).Cells(6).Value
                    End If
                End If
            End If

        Next
        ' Reached only when no row had error text, so the panel closes only after a clean pass
        ' over the grid.
        PnlChapterVIAOthers.Visible = False

        ' Sums every row, including rows skipped above because the section name or gross was
        ' blank; their deductible values count as they stand.
        For IntRow = 0 To DgvChapterVIAOthers.Rows.Count - 1
            TotalDeduction += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(IntRow).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(IntRow).Cells("ColumnDeductibleAmtOther").Value))
        Next
        ' Math.Round defaults to round-half-to-even, so with roundoffsalflag set a total of
        ' 12344.5 shows as 12344 and 12345.5 shows as 12346. Otherwise two decimals are kept, and
        ' the Double is converted to text when it is assigned.
        If roundoffsalflag = True Then
            TxtFld9II.Text = Math.Round(TotalDeduction, 0)
        Else
            TxtFld9II.Text = Math.Round(TotalDeduction, 2)
        End If
    End Sub
    Private Sub TxtFld9I_LostFocus(sender As Object, e As EventArgs) Handles TxtFld9I.LostFocus
    End Sub

End Class

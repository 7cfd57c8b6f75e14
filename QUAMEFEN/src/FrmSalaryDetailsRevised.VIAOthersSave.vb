' Checks and normalises each row of the DgvChapterVIAOthers grid when Button11 is clicked, then
' hides PnlChapterVIAOthers and writes the rounded total of the deductible column into TxtFld9II.
' Each row with a section name in cell 3 and an amount in cell 5 goes through three Select Case
' passes on that name. The first pass fills empty cells 6 and 7 with capped defaults, the second
' caps cell 6 for the section, and the third caps cell 7. A final step enforces cell 7 ≤ cell 6 ≤
' cell 5. Option Compare Text makes the section-name matches ignore case, and a KeyPress handler
' hands TxtFld9I's key filtering to a shared helper.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetailsRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Error checks run at the top of each row's iteration, so a grid error stops the click only
    ''' once the loop reaches that row; rows before it have already been rewritten, and the panel
    ''' stays open with the total unchanged.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        ' Starts at the Double default of 0 and collects only the second loop's sum, after every
        ' row has been normalised.
        Dim Totaldeduamt As Double
        For R As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
            ' ErrorText is set elsewhere on these three named amount columns; any non-empty text
            ' on any of them blocks the save.
            If DgvChapterVIAOthers.Rows(R).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If DgvChapterVIAOthers.Rows(R).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If DgvChapterVIAOthers.Rows(R).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' Rows with no section name or no gross amount skip all three passes and keep their
            ' cells 6 and 7 as they are, but the totalling loop still adds their deductible value.
            If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(3).Value) = True Then Continue For
            If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(5).Value) = True Then Continue For 'gross amt
            Dim strSectionName As String = CStr(DgvChapterVIAOthers.Rows(R).Cells(3).Value)
            ' The first pass fills a cell only while it is DBNull, so a value the user typed is
            ' kept here and is only capped by the later passes; 80GGA is the exception and is
            ' always recomputed.
            Select Case strSectionName 'gross amt
                Case "Deduction under section 80GGA"
                    ' For 80GGA from year 2012 onward, cells 6 and 7 always follow Val of cell 5.
                    ' Val reads a leading number and gives 0 for text without one. Before 2012 the
                    ' whole row is zeroed, cell 5 included, so the row adds nothing to the total.
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(R).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(R).Cells(6).Value = 0 'grossamt
                                DgvChapterVIAOthers.Rows(R).Cells(7).Value = 0 'qualiamt
                            Else
                                DgvChapterVIAOthers.Rows(R).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(R).Cells(5).Value) 'grossamt
                                DgvChapterVIAOthers.Rows(R).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(R).Cells(5).Value) 'qualiamt
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(R).Cells(5).Value = 0 'gross amt
                            DgvChapterVIAOthers.Rows(R).Cells(6).Value = 0 'grossamt
                            DgvChapterVIAOthers.Rows(R).Cells(7).Value = 0 'qualiamt
                    End Select
                Case "Deduction under section 80EE"
                    ' Default is the gross amount capped at 100000: a gross of 150000 gives
                    ' 100000, and 60000 gives 60000.
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(5).Value) > 100000 Then 'gross amt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 100000 'grossamt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 100000 'qualiamt
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(R).Cells(5).Value) 'grossamt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(R).Cells(5).Value) 'qualiamt
                    End If
                ' 80DDB has an empty branch in all three passes, so its cell 6 comes from the
                ' gross amount at the line after this Select and its cell 7 from cell 6, with no
                ' cap.
                Case "Deduction under section 80DDB"
                Case "Deduction under section 80CCG"
                    ' Default is half the gross amount, and 25000 once the gross is over 50000: a
                    ' gross of 30000 gives 15000, and 80000 gives 25000. At exactly 50000 half is
                    ' 25000, so both branches meet there.
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(5).Value) > 50000 Then 'gross amt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 25000 'grossamt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 25000 'qualiamt
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(R).Cells(5).Value) / 2 'gross amt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(R).Cells(5).Value) / 2 'gross amt
                    End If
                Case "Deduction under section 80CCF"
                    ' Same pattern with a 20000 cap; below the cap the raw cell 5 value is copied,
                    ' not a CDbl result.
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(5).Value) > 20000 Then 'gross amt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 20000 'grossamt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 20000 'qualiamt
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value 'gross amt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value 'gross amt
                    End If
                Case "Deduction under section 80D"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(5).Value) > 40000 Then 'gross amt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 40000 'grossamt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 40000 'qualiamt
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value 'grossamt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value 'qualiamt
                    End If
                Case "Deduction under section 80DD"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(5).Value) > 100000 Then 'gross amt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 100000 'grossamt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 100000 'qualiamt
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value 'grossamt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value
                    End If
                Case "Deduction under section 80GG"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(5).Value) > 24000 Then 'gross amt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 24000 'grossamt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 24000 'qualiamt
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value 'grossamt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value
                    End If
                Case "Deduction under section 80U"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(5).Value) > 100000 Then 'gross amt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 100000 'grossamt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 100000 'qualiamt
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value 'grossamt
                        If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value
                    End If

                ' Any section not listed here gets the gross amount as its default, with no cap in
                ' any pass.
                Case Else
                    If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value
                    If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value
            End Select
            ' Catches rows the first pass left with an empty cell 6, which happens only for 80DDB.
            If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(3).Value) = True Then Exit Sub

            ' The second pass caps cell 6 even when the user typed it: an 80D row with 55000 in
            ' cell 6 becomes 40000. For 80CCG a typed value is capped at 25000 but not halved.
            Select Case CStr(DgvChapterVIAOthers.Rows(R).Cells(3).Value) 'grossamt
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(R).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(R).Cells(6).Value = 0 'grossamt
                            Else
                                DgvChapterVIAOthers.Rows(R).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(R).Cells(5).Value) 'grossamt
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(R).Cells(5).Value = 0 'gross amt
                            DgvChapterVIAOthers.Rows(R).Cells(6).Value = 0 'grossamt
                            DgvChapterVIAOthers.Rows(R).Cells(7).Value = 0 'qualiamt
                    End Select
                Case "Deduction under section 80EE"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 100000 'grossamt
                Case "Deduction under section 80DDB"
                Case "Deduction under section 80CCG"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(6).Value) > 25000 Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 25000 'grossamt
                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(6).Value) > 20000 Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 20000 'grossamt
                Case "Deduction under section 80D"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(6).Value) > 40000 Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 40000 'grossamt
                Case "Deduction under section 80DD"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 100000 'grossamt
                Case "Deduction under section 80GG"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(6).Value) > 24000 Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 24000 'grossamt
                Case "Deduction under section 80U"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = 100000 'grossamt
            End Select
            ' Cell 7 defaults to the already capped cell 6, so the third pass never sees DBNull
            ' when it calls CDbl.
            If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = DgvChapterVIAOthers.Rows(R).Cells(6).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(3).Value) = True Then Continue For 'qualiamt
            If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = DgvChapterVIAOthers.Rows(R).Cells(6).Value 'qualiamt
            ' The third pass applies the same caps to cell 7. 80GGA sets cell 7 from cell 5 again,
            ' so cells 6 and 7 stay equal to Val of the gross amount.
            Select Case CStr(DgvChapterVIAOthers.Rows(R).Cells(3).Value) 'qualiamt
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(R).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(R).Cells(7).Value = 0 'qualiamt
                            Else
                                DgvChapterVIAOthers.Rows(R).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(R).Cells(5).Value) 'qualiamt
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(R).Cells(5).Value = 0 'gross amt
                            DgvChapterVIAOthers.Rows(R).Cells(6).Value = 0 'grossamt
                            DgvChapterVIAOthers.Rows(R).Cells(7).Value = 0 'qualiamt
                    End Select
                Case "Deduction under section 80EE"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 100000 'qualiamt
                Case "Deduction under section 80DDB"
                Case "Deduction under section 80CCG"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(7).Value) > 25000 Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 25000 'qualiamt
                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(7).Value) > 20000 Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 20000 'qualiamt
                Case "Deduction under section 80D"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(7).Value) > 40000 Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 40000 'qualiamt
                Case "Deduction under section 80DD"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 100000 'qualiamt
                Case "Deduction under section 80GG"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(7).Value) > 24000 Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 24000 'qualiamt
                Case "Deduction under section 80U"
                    If CDbl(DgvChapterVIAOthers.Rows(R).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = 100000 'qualiamt
            End Select
            ' After the passes both cells hold values, which the two CDbl comparisons below rely
            ' on.
            If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(R).Cells(7).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = DgvChapterVIAOthers.Rows(R).Cells(6).Value
            ' Order matters: cell 6 is first capped by cell 5, then cell 7 by the new cell 6.
            ' Gross 30000 with 35000 and 32000 typed in cells 6 and 7 ends as 30000 and 30000.
            If CDbl(DgvChapterVIAOthers.Rows(R).Cells(6).Value) > CDbl(DgvChapterVIAOthers.Rows(R).Cells(5).Value) Then DgvChapterVIAOthers.Rows(R).Cells(6).Value = DgvChapterVIAOthers.Rows(R).Cells(5).Value
            If CDbl(DgvChapterVIAOthers.Rows(R).Cells(7).Value) > CDbl(DgvChapterVIAOthers.Rows(R).Cells(6).Value) Then DgvChapterVIAOthers.Rows(R).Cells(7).Value = DgvChapterVIAOthers.Rows(R).Cells(6).Value
        Next
        ' Reached only when no row in the grid had error text.
        PnlChapterVIAOthers.Visible = False
        ' Covers every row, including those skipped above for a missing section name or gross
        ' amount.
        Dim TotalRowCountOTHER As Integer = DgvChapterVIAOthers.Rows.Count - 1
        For IntI As Integer = 0 To TotalRowCountOTHER
            ' An empty deductible cell counts as 0, and IIf evaluates both of its value arguments
            ' before choosing one.
            Totaldeduamt += CDbl(Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(IntI).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(IntI).Cells("ColumnDeductibleAmtOther").Value)))
        Next
        ' Math.Round with no mode rounds midpoints to even, so with the flag set 1234.5 becomes
        ' 1234 and 1235.5 becomes 1236; otherwise two decimals are kept.
        If roundoffsalflag = True Then
            TxtFld9II.Text = Math.Round(CDbl(Totaldeduamt), 0)
        Else
            TxtFld9II.Text = Math.Round(CDbl(Totaldeduamt), 2)
        End If
    End Sub
    ''' <summary>
    ''' Passes sender and the key event to modCommon.DecimalValidsal, which decides whether the
    ''' typed key is accepted.
    ''' </summary>
    Private Sub TxtFld9I_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld9I.KeyPress
        modCommon.DecimalValidsal(sender, e)
    End Sub
End Class

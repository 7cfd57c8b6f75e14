' Recalculates the salary form's derived figures from its entry boxes, and opens a grid panel over
' the SalaryDeduction80C table of SalaryObject's dataset. A single TextChanged handler shared by
' many boxes works in a chain: gross entries less deductions give TxtFld6, TxtFld7 is added to
' give TxtFld8, TxtFld10 is subtracted to give TxtFld11, a rebate may reduce TxtFld12, and the
' total lands in TxtFld15. The results are then copied into SalaryObject. The form-level flags
' fetchingdata and pauseUpdate suppress all of this while they are set. Option Compare Text makes
' the file's string comparisons case-insensitive.
Option Compare Text

Imports DataAccessLayer

Partial Public Class FrmSalaryDetails
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Hides the other two panels and places the 80C panel directly below its button. It then binds
    ''' the grid to the SalaryDeduction80C table, mapping each designer column to a table column by
    ''' FieldName and hiding the three ID columns.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles BtnOpenSection80C.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PnlChapVIA80C.Visible = True
            PnlChapVIA80C.Top = BtnOpenSection80C.Top + BtnOpenSection80C.Height
            PnlChapVIA80C.Size = New Size(800, 204)
            PnlChapVIA80C.Left = 0

            ' This is turned off before DataSource is assigned so that only the designer columns
            ' named below appear.
            DgvChapterVIA80C.AutoGenerateColumns = False
            DgvChapterVIA80C.DataSource = SalaryObject.DSSalary.Tables("SalaryDeduction80C")
            DgvChapterVIA80C.Columns("ColumnOrgid80C").IsVisible = False
            DgvChapterVIA80C.Columns("ColumnSalaryid80C").IsVisible = False
            DgvChapterVIA80C.Columns("ColumnRowid80C").IsVisible = False

            DgvChapterVIA80C.Columns("ColumnOrgid80C").FieldName = "Orgid"
            DgvChapterVIA80C.Columns("ColumnSalaryid80C").FieldName = "SalaryId"
            DgvChapterVIA80C.Columns("ColumnRowid80C").FieldName = "RowID"
            DgvChapterVIA80C.Columns("ColumnGrossAmt80C").FieldName = "GrossAmt"
            DgvChapterVIA80C.Columns("ColumnDeductibleAmt80C").FieldName = "DeductibleAmt"
            DgvChapterVIA80C.Columns("ColumnQualifyingAmt80C").FieldName = "QualifyingAmt"
            DgvChapterVIA80C.Columns("ColumnSection80C").FieldName = "Section"
            DgvChapterVIA80C.Columns("ColumnDescription80C").FieldName = "Description"
            DgvChapterVIA80C.Columns("ColumnDescription80C").Width = 330
            PnlChapVIA80C.BringToFront()
            DgvChapterVIA80C.Select()
            DgvChapterVIA80C.Focus()
        Catch ex As Exception
            ' Any failure in the block above, such as a column or table name that does not exist,
            ' ends in this one error message.
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub TxtFld7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFld7.KeyPress
        ' TxtFld7's value is added to TxtFld6 below, so a negative entry here lowers TxtFld8.
        DecimalValidWithMinus(CType(sender, Telerik.WinControls.UI.RadTextBox), e)
    End Sub

    Private Sub TxtFld1b_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtFld1b.KeyUp
    End Sub

    Private Sub TxtFld1a_TextChanged(sender As Object, e As EventArgs) Handles TxtFld1a.TextChanged, TxtFld1b.TextChanged, TxtFld2.TextChanged, TxtFld4b.TextChanged, TxtFld4c.TextChanged, TxtFld6.TextChanged, TxtFld7.TextChanged, TxtFld8.TextChanged, TxtFld12.TextChanged, TxtFld11.TextChanged, TxtFld10.TextChanged, TxtFld1c.TextChanged, TxtFld13III.TextChanged, TxtSHEC.TextChanged, TxtEcess.TextChanged, TxtSurcharge.TextChanged
        ' TxtFld6, TxtFld8, TxtFld10, TxtFld11 and TxtFld4b are written below and also appear in
        ' this handler's list. Writing any of them raises this handler again, nested inside the
        ' current call.
        If fetchingdata = True Or pauseUpdate = True Then
            Exit Sub
        End If

        Dim tmpstr As String

        'Local Variable

        Dim l_taxableanotherp, l_taxablepg As Double

        ' TxtFld4b contributes at most 5000. For example, 300000 + 20000 + 0 - (10000 + 5000 +
        ' 2500) = 302500 when TxtFld4b holds 8000.
        l_taxablepg = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) -
                      (Val(TxtFld2.Text) + System.Math.Min(Val(TxtFld4b.Text), 5000) + Val(TxtFld4c.Text))

        If l_taxablepg < 0 Then
            l_taxablepg = 0
        End If

        ' TxtFld4b counts at most 5000 in the total above; the field itself is capped here.
        If Val(TxtFld4b.Text) > 5000 Then
            TxtFld4b.Text = 5000
            TxtFld4b.Focus()
            TxtFld4b.SelectAll()
        End If

        tmpstr = Format(l_taxablepg, "0.00")
        TxtFld6.Text = tmpstr

        If Val(TxtFld6.Text) < 0 Then
            TxtFld6.Text = "0"
        End If

        tmpstr = Format((Val(TxtFld7.Text) + Val(TxtFld6.Text)), "0.00")
        TxtFld8.Text = tmpstr

        ' TxtFld9I and TxtFld9II are read but are not in the Handles list. Editing them takes
        ' effect only on the next recalculation raised by another box.
        tmpstr = Format((Val(TxtFld9I.Text) + Val(TxtFld9II.Text)), "0.00")
        TxtFld10.Text = tmpstr

        ' For example, TxtFld8 = 302500 and TxtFld10 = 2500 give 300000. A negative result is
        ' clamped to 0.
        l_taxableanotherp = Val(TxtFld8.Text) - Val(TxtFld10.Text)

        If l_taxableanotherp < 0 Then
            l_taxableanotherp = 0
        End If

        tmpstr = Format(l_taxableanotherp, "0.00")


        If roundoffsalflag = True Then
            ' With round-off on, total income goes to a multiple of 10. A remainder below 5 rounds
            ' down and 5 or above rounds up. For example, 12344.00 becomes 12340 and
            ' 12345.00 becomes 12350. A fractional remainder also counts, so 12344.50 becomes
            ' 12340. A value already ending in 0 keeps its two-decimal text.
            tmpstr = IIf(Val(tmpstr) Mod 10 = 0, tmpstr, IIf(Val(tmpstr) Mod 10 > 0 And Val(tmpstr) Mod 10 < 5, Val(tmpstr) - Val(tmpstr) Mod 10, (Val(tmpstr) - Val(tmpstr) Mod 10) + 10))
        End If

        TxtFld11.Text = tmpstr
        ' The rebate applies only when all three tests pass: gCurrentFinyear is 2013 or later, the
        ' deductee's RecState is "1", and TxtFld11 is at most 500000. It is capped at 2000, so
        ' TxtFld12 = 3500 gives a rebate of 2000 and leaves 1500, while 1200 gives 1200 and leaves
        ' 0. In every other case the rebate is 0.
        If gCurrentFinyear >= 2013 Then
            ' This query runs on every recalculation, not just once per load. Single quotes in
            ' both IDs are doubled so they stay inside the SQL literals.
            If ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'") = "1" Then
                If Val(TxtFld11.Text) <= 500000 Then
                    If Val(TxtFld12.Text) > 2000 Then
                        TxtRebate.Text = "2000"
                    Else
                        TxtRebate.Text = Val(TxtFld12.Text)
                    End If
                    txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If
            Else
                TxtRebate.Text = "0"
                txtAftRebate.Text = TxtFld12.Text
            End If
        Else
            TxtRebate.Text = "0"
            txtAftRebate.Text = TxtFld12.Text
        End If
        If roundoffsalflag = True Then
            ' Each tax part is rounded half away from zero before summing, so 2.5 becomes 3.
            ' TxtFld13III is subtracted unrounded.
            tmpstr = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)
        Else
            tmpstr = Format(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), "0.00")
        End If


        TxtFld15.Text = tmpstr

        ' fld12 receives the after-rebate amount rather than TxtFld12 itself. The rebate is stored
        ' separately in Rebate87A.
        SalaryObject.fld1a = Val(TxtFld1a.Text)
        SalaryObject.fld1b = Val(TxtFld1b.Text)
        SalaryObject.fld1c = Val(TxtFld1c.Text)
        SalaryObject.fld2 = Val(TxtFld2.Text)
        SalaryObject.fld4b = Val(TxtFld4b.Text)
        SalaryObject.fld4c = Val(TxtFld4c.Text)

        SalaryObject.fld6 = Val(TxtFld6.Text)
        SalaryObject.fld7 = Val(TxtFld7.Text)
        SalaryObject.fld8 = Val(TxtFld8.Text)
        SalaryObject.fld10 = Val(TxtFld10.Text)
        SalaryObject.fld11 = Val(TxtFld11.Text)
        SalaryObject.fld12 = Val(txtAftRebate.Text)

        SalaryObject.surcharge = Val(TxtSurcharge.Text)
        SalaryObject.Ecess = Val(TxtEcess.Text)
        SalaryObject.SHEC = Val(TxtSHEC.Text)
        SalaryObject.fld13III = Val(TxtFld13III.Text)
        SalaryObject.fld15 = Val(TxtFld15.Text)
        ' TxtFld16 and TxtFld17 are not computed in this handler; their current text is only
        ' copied.
        SalaryObject.fld16 = Val(TxtFld16.Text)
        SalaryObject.fld17 = Val(TxtFld17.Text)
        SalaryObject.Rebate87A = Val(TxtRebate.Text)
        ' Writing TxtFld11.Text above raises this handler again with TxtFld11 as the sender.
        ' UpdateTDSDetails therefore runs when the computed total's text changes, as well as on
        ' direct edits to TxtFld11.
        If sender Is TxtFld11 Then
            UpdateTDSDetails()
        End If

    End Sub
End Class

' Event handlers for the salary form's pop-up deduction and allowance panels. Each "open" handler
' shows one panel just below its button, hides the other two, and binds that panel's grid to a
' table in SalaryObject.DSSalary. Each "close" handler hides its panel and adds up the grid's
' amount column into a form text field. The Section 80C total is capped by section according to
' gCurrentFinyear and rounded according to roundoffsalflag. Many of the form's text fields share
' one TextChanged handler that calls TaxCalReset, so writing a total into TxtFld2 also triggers
' that reset.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2013
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Runs for both Label45 and BtnOKChapVIA80c. The panel is hidden before summing, so if an
    ''' exception is thrown the panel still closes and TxtFld9I keeps its old value.
    ''' </summary>
    Private Sub Label45_Click(sender As Object, e As EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click
        Try
            PnlChapVIA80C.Visible = False
            Dim Section80C As Double
            Dim Section80CCC As Double
            Dim Section80CCDPos As Double
            Dim Sum80CSection As Double

            ' Three rule sets depend on gCurrentFinyear. From 2015 on, every section bucket is
            ' capped at 150000. In 2014, 80C is capped at 150000 and the other two buckets at
            ' 100000. In earlier years, rows are not split by section at all.
            If gCurrentFinyear >= 2015 Then
                For RowI As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                    ' Option Compare Text makes this Select Case ignore case, so "80c" matches
                    ' "80C". Any other section text, including an empty one, falls into the third
                    ' bucket.
                    Select Case Convert.ToString(DgvChapterVIA80C.Rows(RowI).Cells("ColumnSection80C").Value)
                        Case "80C"
                            Section80C += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            Section80CCC += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value))
                        Case Else
                            Section80CCDPos += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value))
                    End Select
                Next
                If Section80C > 150000 Then
                    Section80C = 150000
                End If
                If Section80CCC > 150000 Then
                    Section80CCC = 150000
                End If


                If Section80CCDPos > 150000 Then
                    Section80CCDPos = 150000
                End If

                Sum80CSection = Section80C + Section80CCC + Section80CCDPos

                ' Worked example: 80C = 120000, 80CCC = 40000 and other = 20000 each stay under
                ' their own cap. Their sum is 180000, which this overall cap cuts to 150000.
                If Sum80CSection > 150000 Then
                    Sum80CSection = 150000
                End If
            ElseIf gCurrentFinyear = 2014 Then
                For RowI As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                    Select Case Convert.ToString(DgvChapterVIA80C.Rows(RowI).Cells("ColumnSection80C").Value)
                        Case "80C"
                            Section80C += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value))
                        Case "80CCC"
                            Section80CCC += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value))
                        Case Else
                            Section80CCDPos += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value))
                    End Select
                Next
                If Section80C > 150000 Then
                    Section80C = 150000
                End If
                ' In 2014 the 80CCC and other buckets have a lower cap than 80C. For example,
                ' 80CCC rows totalling 120000 count as 100000, and the overall sum is still capped
                ' at 150000.
                If Section80CCC > 100000 Then
                    Section80CCC = 100000
                End If


                If Section80CCDPos > 100000 Then
                    Section80CCDPos = 100000
                End If

                Sum80CSection = Section80C + Section80CCC + Section80CCDPos

                If Sum80CSection > 150000 Then
                    Sum80CSection = 150000
                End If
            Else
                ' Before 2014, every row's DeductibleAmt is added whatever its Section value, and
                ' the total is capped once at 100000.
                For RowI As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                    Sum80CSection += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(RowI).Cells("ColumnDeductibleAmt80C").Value))
                Next
                If Sum80CSection > 100000 Then
                    Sum80CSection = 100000
                End If
            End If





            ' For example, 1234.567 becomes 1235 when roundoffsalflag is set and 1234.57
            ' otherwise. The Double is put into Text through implicit conversion.
            If roundoffsalflag Then
                TxtFld9I.Text = Math.Round(Sum80CSection, 0)
            Else
                TxtFld9I.Text = Math.Round(Sum80CSection, 2)
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the allowances panel and adds up AllAmt over all rows. Writing TxtFld2 raises the
    ''' shared TextChanged handler, which calls TaxCalReset.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click, Label42.Click
        Try

            PnlAllowances.Visible = False
            Dim Allamount As Double
            For Rowi As Integer = 0 To DGVAllowances.Rows.Count - 1
                Allamount += Convert.ToDouble(IIf(IsDBNull(DGVAllowances.Rows(Rowi).Cells("AllAmt").Value), 0, DGVAllowances.Rows(Rowi).Cells("AllAmt").Value))
            Next
            If roundoffsalflag Then
                TxtFld2.Text = Math.Round(Allamount, 0)
            Else
                TxtFld2.Text = Math.Round(Allamount, 2)
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Label47.Click
        Try
            PnlChapterVIAOthers.Visible = False
            Dim Allamount As Double
            For Rowi As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                Allamount += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(Rowi).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(Rowi).Cells("ColumnDeductibleAmtOther").Value))
            Next
            ' Unlike the 80C and allowances totals, this one has no cap and no rounding. The raw
            ' Double is written with ToString.
            TxtFld9II.Text = Allamount.ToString
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Only one pop-up panel is visible at a time, because each open handler hides the other two.
    ''' This panel is placed at the form's left edge, directly under its button.
    ''' </summary>
    Private Sub BtnOpenSectionOthers_Click(sender As Object, e As EventArgs) Handles BtnOpenSectionOthers.Click
        Try
            Dim DTSECOth As New System.Data.DataTable
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            PnlChapterVIAOthers.Visible = True
            PnlChapterVIAOthers.Top = BtnOpenSectionOthers.Top + BtnOpenSectionOthers.Height
            PnlChapterVIAOthers.Size = New Size(800, 204)
            PnlChapterVIAOthers.Left = 0
            ' The grid's columns are predefined. Turning off AutoGenerateColumns keeps the grid
            ' from adding a column for every table field, and each FieldName links a predefined
            ' column to its table column. The id columns and Section are hidden from the user.
            DgvChapterVIAOthers.AutoGenerateColumns = False
            DgvChapterVIAOthers.DataSource = SalaryObject.DSSalary.Tables("SalaryDeductionOthers")
            DgvChapterVIAOthers.Columns("ColumnOrgidOther").IsVisible = False
            DgvChapterVIAOthers.Columns("ColumnSalaryidOther").IsVisible = False
            DgvChapterVIAOthers.Columns("ColumnRowidOther").IsVisible = False
            DgvChapterVIAOthers.Columns("ColumnSectionOther").IsVisible = False

            DgvChapterVIAOthers.Columns("ColumnOrgidOther").FieldName = "Orgid"
            DgvChapterVIAOthers.Columns("ColumnSalaryidOther").FieldName = "SalaryId"
            DgvChapterVIAOthers.Columns("ColumnRowidOther").FieldName = "RowID"
            DgvChapterVIAOthers.Columns("ColumnGrossAmtOther").FieldName = "GrossAmt"
            DgvChapterVIAOthers.Columns("ColumnDeductibleAmtOther").FieldName = "DeductibleAmt"
            DgvChapterVIAOthers.Columns("ColumnQualifyingAmtOther").FieldName = "QualifyingAmt"
            DgvChapterVIAOthers.Columns("ColumnSectionOther").FieldName = "Section"
            DgvChapterVIAOthers.Columns("ColumnDescriptionOther").FieldName = "Description"
            DgvChapterVIAOthers.Columns("ColumnDescriptionOther").Width = 430
            PnlChapterVIAOthers.BringToFront()
            DgvChapterVIAOthers.Select()
            DgvChapterVIAOthers.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub BtnOpenAllowances_Click(sender As Object, e As EventArgs) Handles BtnOpenAllowances.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = True
            PnlAllowances.BringToFront()
            PnlAllowances.Top = BtnOpenAllowances.Top + BtnOpenAllowances.Height
            PnlAllowances.Left = 0
            PnlAllowances.Size = New Size(800, 200)
            ' The allowances grid's columns are addressed by table column names such as AllAmt and
            ' Rowid. This handler does not turn AutoGenerateColumns off.
            DGVAllowances.DataSource = SalaryObject.DSSalary.Tables("EmployeeAllowances")
            DGVAllowances.Columns("RecordFlag").IsVisible = False
            DGVAllowances.Columns("Orgid").IsVisible = False
            DGVAllowances.Columns("Salaryid").IsVisible = False
            DGVAllowances.Columns("Rowid").IsVisible = False
            DGVAllowances.Columns("FinYear").IsVisible = False
            DGVAllowances.Columns("AllDesc").HeaderText = "Description"
            DGVAllowances.Columns("AllDesc").Width = 350
            DGVAllowances.Columns("AllAmt").HeaderText = "Amount"
            DGVAllowances.Columns("AllAmt").Width = 350
            ' This cast assumes AllAmt is a GridViewDecimalColumn. If it is not, the cast throws
            ' and the Catch block shows the generic load-error message. Minimum = 0 stops the
            ' editor from accepting negative amounts.
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight

            DGVAllowances.Select()
            DGVAllowances.Focus()
        Catch ex As Exception
            ShowMessage("Error in Load Allowance Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the other-deductions panel, but for the 80C table. Here the Section column stays
    ''' visible, so the user can set the value that the close handler's Select Case groups on.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles BtnOpenSection80C.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PnlChapVIA80C.Visible = True
            PnlChapVIA80C.Top = BtnOpenSection80C.Top + BtnOpenSection80C.Height
            PnlChapVIA80C.Size = New Size(800, 204)
            PnlChapVIA80C.Left = 0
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
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub TxtFld7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFld7.KeyPress
        ' Which keys are accepted in TxtFld7 is left to DecimalValidWithMinus.
        DecimalValidWithMinus(sender, e)
    End Sub

    Private Sub TxtFld1b_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtFld1b.KeyUp

    End Sub

    ''' <summary>
    ''' Any change to one of the listed fields calls TaxCalReset. For TxtFld11, UpdateTDSDetails
    ''' then runs after the reset. TxtFld9I and TxtFld9II are not in this list, so closing the 80C
    ''' or other-deductions panel does not trigger this handler.
    ''' </summary>
    Private Sub TxtFld1a_TextChanged(sender As Object, e As EventArgs) Handles TxtFld1a.TextChanged, TxtFld1b.TextChanged, TxtFld2.TextChanged, TxtFld4b.TextChanged, TxtFld4c.TextChanged, TxtFld6.TextChanged, TxtFld7.TextChanged, TxtFld8.TextChanged, TxtFld12.TextChanged, TxtFld11.TextChanged, TxtFld10.TextChanged, TxtFld1c.TextChanged, TxtFld13III.TextChanged, TxtSHEC.TextChanged, TxtEcess.TextChanged, TxtSurcharge.TextChanged, txtTaxDed.TextChanged, txtTaxSal.TextChanged, TxtFld337A.TextChanged
        TaxCalReset()

        If sender Is TxtFld11 Then
            UpdateTDSDetails()
        End If
    End Sub
End Class

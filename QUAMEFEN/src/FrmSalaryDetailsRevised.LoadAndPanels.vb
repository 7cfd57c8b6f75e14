' Sets up the revised salary-details form and runs its three pop-up entry panels: allowances,
' Chapter VI-A section 80C rows and other Chapter VI-A rows. On load it fills the grid combo lists
' according to gCurrentFinyear and adjusts the layout for small screens. It also enables or zeroes
' field 4b by organisation type, then clears the grid bindings and fills the text boxes. Each open
' button hides the other two panels, places its own panel under the button and binds its grid to
' Dt80C, DtOtherSalary or DTAllow. The matching close handler sums one amount column into a total
' text box, so a grid is only populated after its open button has run. Option Compare Text makes
' the string comparisons in this file ignore case, so an organisation type of "a" still matches
' "A" below.
Option Compare Text

Imports DataAccessLayer
Imports LicenseModule
Imports System.Management
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetailsRevised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' These combo assignments come before the Try, so a failed cast of column 3 is not caught by
    ''' the getErrorMsg handler and leaves the load handler.
    ''' </summary>
    Private Sub FrmSalaryDetailsRevised_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Call ChangeBackGroundImage(Me)
        ' Later years get longer section lists: 11 entries before 2012, 80TTA added for 2012 (12),
        ' 80GGA added from 2013 (13), and the two 80CCH entries added from 2023 (15). For example,
        ' 2018 falls into the 2013 branch and gets 13 choices.
        If gCurrentFinyear >= 2023 Then
            DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {
                "Deduction under section 80CCF",
        "Deduction under section 80CCG",
        "Deduction under section 80D",
        "Deduction under section 80DD",
           "Deduction under section 80DDB",
                "Deduction under section 80E",
               "Deduction under section 80EE",
               "Deduction under section 80G",
               "Deduction under section 80GG",
               "Deduction under section 80GGA",
            "Deduction under section 80TTA",
                "Deduction under section 80U",
                "Any other including 80CCD(2) [Employer's cont. to NPS]", "Deduction under section 80CCH (Agnipath Scheme)", "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)"}

        ElseIf gCurrentFinyear >= 2013 Then
            DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {
           "Deduction under section 80CCF",
       "Deduction under section 80CCG",
       "Deduction under section 80D",
       "Deduction under section 80DD",
          "Deduction under section 80DDB",
               "Deduction under section 80E",
              "Deduction under section 80EE",
              "Deduction under section 80G",
              "Deduction under section 80GG",
              "Deduction under section 80GGA",
           "Deduction under section 80TTA",
               "Deduction under section 80U",
               "Any other including 80CCD(2) [Employer's cont. to NPS]"}
        ElseIf gCurrentFinyear = 2012 Then
            DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {
                "Deduction under section 80CCF",
                "Deduction under section 80CCG",
                "Deduction under section 80D",
                "Deduction under section 80DD",
                "Deduction under section 80DDB",
                "Deduction under section 80E",
                "Deduction under section 80EE",
                "Deduction under section 80G",
                "Deduction under section 80GG",
                "Deduction under section 80TTA",
                "Deduction under section 80U",
                "Any other including 80CCD(2) [Employer's cont. to NPS]"}
        Else
            DirectCast(DgvChapterVIAOthers.Columns(3), GridViewComboBoxColumn).DataSource = New String() {
                "Deduction under section 80CCF",
                "Deduction under section 80CCG",
                "Deduction under section 80D",
                "Deduction under section 80DD",
                "Deduction under section 80DDB",
                "Deduction under section 80E",
                "Deduction under section 80EE",
                "Deduction under section 80G",
                "Deduction under section 80GG",
                "Deduction under section 80U",
                "Any other including 80CCD(2) [Employer's cont. to NPS]"}

        End If

        ' In the 80C grid, column 3 offers the three 80C-family sections and column 4 the
        ' investment descriptions.
        DirectCast(DgvChapterVIA80C.Columns(3), GridViewComboBoxColumn).DataSource = New String() {"80C",
                 "80CCC",
                 "80CCD(1)"}

        DirectCast(DgvChapterVIA80C.Columns(4), GridViewComboBoxColumn).DataSource = New String() {"",
                "Statuatory Provident Fund",
                "Recognized Provident Fund",
                "15 year Public Provident Fud",
                "10-15 year Post Office CTD a/c",
                "ULIP of UTI",
                "Annuity Plan of LIC",
                "Equity Linked Saving Scheme of MF/UTI",
                "Notified Pension Fund By MF/UTI",
                "Home Loan Acccount(National Housing Bank)",
                "NPF of National Housing Bank",
                "Cost of purchase/construction of a new residential house",
                "Non Commutable Deferred Annuity",
                "Deferred Annuity By Government",
                "Notified National Saving Scheme (NSS 1992)",
                "ULIP of LIC Mutual Fund (Dhanraksha)",
                "Annuity plan of LIC (Jeevan Dhara)",
                "Annuity plan of LIC (Jeevan Akshay)",
                "Group Insurance Scheme",
                "Approved Superannuation Fund",
                "Housing Finance Scheme",
                "Life Insurance Premium",
                "National saving certificate (VI issue)",
                "National saving certificate (VII issue)",
                "National saving certificate (VIII issue)",
                "National saving certificate (IX issue)",
                "Investment in Infrastructure bonds/debentures",
                "Tuition Fees (For 2 children)",
                "Others",
                "Insurance on life of disable person/suffering from specified disease",
                "Contribution to Pension Fund",
                "Employee's/Assessee's cont. towards NPS"}


        Try
            ' LoadType stays True while the form loads. It is cleared after End Try, so it returns
            ' to False whether or not an exception was caught.
            LoadType = True

            Call DisableRightClick()
            DGVAllowances.ContextMenu = ConMenu
            DgvChapterVIA80C.ContextMenu = ConMenu
            DgvChapterVIAOthers.ContextMenu = ConMenu

            Dim w As Integer = Screen.PrimaryScreen.Bounds.Width
            Dim h As Integer = Screen.PrimaryScreen.Bounds.Height

            ' Width and height are tested separately, so 800x768 and 1024x600 also match. Width
            ' and Height are then fixed at 846x700 whatever the screen size.
            If (w = 800 Or w = 1024) And (h = 600 Or h = 768) Then
                AutoSize = True
                AutoScroll = True
                SetAutoScrollMargin(10, 100)
            End If

            Dim strCompType As String = ""
            strCompType = ClsDLDataManager.GetOrgTypeByOrgID(My.Settings.gCurrentOrgID, True)

            ' For any other organisation type, field 4b is zeroed in both the text box and
            ' SalaryObject, so it cannot keep a value the user can no longer edit.
            If strCompType = "A" Or strCompType = "S" Then
                Label4.Enabled = True
                TxtFld4b.Enabled = True
            Else
                Label4.Enabled = False
                TxtFld4b.Enabled = False
                TxtFld4b.Text = "0"
                SalaryObject.fld4b = "0"
            End If
            Width = 846
            Height = 700
            gCurrentFormCode = "24Q" 'Current Searching Form Code

            ' The salary id is set before the text boxes are filled. The three grids are unbound
            ' here, so they show nothing until their panel button binds them again.
            SalaryObject.Salaryid = SalaryidRevised
            DgvChapterVIA80C.DataSource = Nothing
            DgvChapterVIAOthers.DataSource = Nothing
            DGVAllowances.DataSource = Nothing
            Call FillSalaryTextBox(My.Settings.G_DeducteeID)

            ' An existing record keeps the name read-only. Only a new record lets the user type a
            ' name.
            If bAddNewRevised = False Then
                txtName.Enabled = False
                txtName.Visible = True
                txtName.ReadOnly = True
            Else
                txtName.Enabled = True
                txtName.Visible = True
                txtName.ReadOnly = False
            End If
        Catch ex As Exception
            getErrorMsg()
        End Try
        LoadType = False
    End Sub

    ''' <summary>
    ''' Handles both the label and the OK button of the 80C panel, so either one closes the panel
    ''' and writes the total into TxtFld9I.
    ''' </summary>
    Private Sub Label45_Click(sender As Object, e As EventArgs) Handles Label45.Click, BtnOKChapVIA80c.Click
        Try
            Dim SumDeducAmt As Double
            PnlChapVIA80C.Visible = False
            For tmp As Integer = 0 To DgvChapterVIA80C.Rows.Count - 1
                SumDeducAmt += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIA80C.Rows(tmp).Cells("ColumnDeductibleAmt80C").Value), 0, DgvChapterVIA80C.Rows(tmp).Cells("ColumnDeductibleAmt80C").Value))
            Next
            ' The 80C total is capped here before display, at 150000 from 2014. For example, before
            ' 2014 rows of 60000 and 50000 sum to 110000, which is shown as 100000.
            If gCurrentFinyear >= 2014 Then
                If SumDeducAmt > 150000 Then SumDeducAmt = 150000
            ElseIf SumDeducAmt > 100000 Then
                SumDeducAmt = 100000
            End If
            ' With roundoffsalflag set the total is rounded to whole units, otherwise to 2
            ' decimals. Math.Round rounds midpoints to even, so 100000.5 becomes 100000 and
            ' 100001.5 becomes 100002.
            If roundoffsalflag = True Then
                TxtFld9I.Text = Math.Round(SumDeducAmt, 0)
            Else
                TxtFld9I.Text = Math.Round(SumDeducAmt, 2)
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the allowances panel and writes the sum of the AllAmt column into TxtFld2. Unlike the
    ''' 80C total there is no cap, only the same rounding choice.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click, Label42.Click
        Try
            Dim SumDeducAmt As Double
            PnlAllowances.Visible = False
            For tmp As Integer = 0 To DGVAllowances.Rows.Count - 1
                SumDeducAmt += Convert.ToDouble(IIf(IsDBNull(DGVAllowances.Rows(tmp).Cells("AllAmt").Value), 0, DGVAllowances.Rows(tmp).Cells("AllAmt").Value))
            Next
            ' Setting TxtFld2.Text raises the shared TextChanged handler at the end of this file.
            If (roundoffsalflag) Then
                TxtFld2.Text = Math.Round(SumDeducAmt, 0)
            Else
                TxtFld2.Text = Math.Round(SumDeducAmt, 2)
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the Others panel and writes the sum of ColumnDeductibleAmtOther into TxtFld9II. Only
    ''' Label47 triggers it.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Label47.Click
        Try
            Dim SumDeducAmt As Double
            PnlChapterVIAOthers.Visible = False
            For tmp As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
                SumDeducAmt += Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(tmp).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(tmp).Cells("ColumnDeductibleAmtOther").Value))
            Next
            ' The total is written without rounding or a cap, so rows of 2500.5 and 1000 show as
            ' 3500.5.
            TxtFld9II.Text = SumDeducAmt.ToString

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    Private Sub BtnOpenSectionOthers_Click(sender As Object, e As EventArgs) Handles BtnOpenSectionOthers.Click
        Try

            ' Only one panel is visible at a time. The other two are hidden before this one is
            ' shown directly below its button.
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = False
            PnlChapterVIAOthers.Visible = True
            PnlChapterVIAOthers.Top = BtnOpenSectionOthers.Top + BtnOpenSectionOthers.Height
            PnlChapterVIAOthers.Size = New System.Drawing.Size(800, 204)
            PnlChapterVIAOthers.Left = 0
            ' With AutoGenerateColumns off, only the designer's columns appear. Each of them is
            ' tied to a DtOtherSalary field through FieldName.
            DgvChapterVIAOthers.AutoGenerateColumns = False
            DgvChapterVIAOthers.DataSource = DtOtherSalary
            DgvChapterVIAOthers.Refresh()
            ' The key columns and the section column stay bound but hidden, so their values remain
            ' in DtOtherSalary rows for saving.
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
            DgvChapterVIAOthers.Select()
            DgvChapterVIAOthers.Focus()
        Catch ex As Exception
            ' Any failure while binding shows one fixed message instead of the exception text.
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Columns are not turned off for auto-generation here and are looked up by the DTAllow column
    ''' names. If a named column such as RecordFlag is missing, the lookup fails and the catch shows
    ''' its message.
    ''' </summary>
    Private Sub BtnOpenAllowances_Click(sender As Object, e As EventArgs) Handles BtnOpenAllowances.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlChapVIA80C.Visible = False
            PnlAllowances.Visible = True
            PnlAllowances.Top = BtnOpenAllowances.Top + BtnOpenAllowances.Height
            PnlAllowances.Left = 0
            PnlAllowances.Size = New System.Drawing.Size(800, 200)
            DGVAllowances.DataSource = DTAllow
            DGVAllowances.Columns("RecordFlag").IsVisible = False
            DGVAllowances.Columns("Orgid").IsVisible = False
            DGVAllowances.Columns("Salaryid").IsVisible = False
            DGVAllowances.Columns("Rowid").IsVisible = False
            DGVAllowances.Columns("FinYear").IsVisible = False
            DGVAllowances.Columns("AllDesc").HeaderText = "Description"
            DGVAllowances.Columns("AllDesc").Width = 350
            DGVAllowances.Columns("AllAmt").HeaderText = "Amount"
            DGVAllowances.Columns("AllAmt").Width = 350
            ' AllAmt is expected to be a decimal column. Its editor drops the spin buttons,
            ' right-aligns the amount and rejects values below 0.
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).ShowUpDownButtons = False
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).Minimum = 0
            CType(DGVAllowances.Columns("AllAmt"), GridViewDecimalColumn).TextAlignment = ContentAlignment.MiddleRight

            DGVAllowances.Select()
            DGVAllowances.Focus()

        Catch ex As Exception

            ShowMessage("Error in Load Allowance Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the 80C panel over the same area as the other panels and binds Dt80C through designer
    ''' columns, as the Others panel does.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles BtnOpenSection80C.Click
        Try
            PnlChapterVIAOthers.Visible = False
            PnlAllowances.Visible = False
            PnlChapVIA80C.Visible = True
            PnlChapVIA80C.Top = BtnOpenSection80C.Top + BtnOpenSection80C.Height
            PnlChapVIA80C.Size = New System.Drawing.Size(800, 204)
            PnlChapVIA80C.Left = 0

            DgvChapterVIA80C.AutoGenerateColumns = False
            DgvChapterVIA80C.DataSource = Dt80C
            ' Only the key columns are hidden, so the section column stays visible here, whereas
            ' the Others panel hides it.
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
            DgvChapterVIA80C.Select()
            DgvChapterVIA80C.Focus()

        Catch ex As Exception
            ShowMessage("Error in Load ChapterVIA Details", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try

    End Sub

    Private Sub TxtFld7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFld7.KeyPress
        ' Key filtering for TxtFld7 is left to DecimalValidWithMinus.
        DecimalValidWithMinus(sender, e)
    End Sub

    Private Sub TxtFld1b_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtFld1b.KeyUp

    End Sub

    ''' <summary>
    ''' One handler serves sixteen text boxes, including TxtFld2 and TxtFld4b, which this file also
    ''' sets in code. It returns at once while fetchingdata or pauseUpdate is True.
    ''' </summary>
    Private Sub TxtFld1a_TextChanged(sender As Object, e As System.EventArgs) Handles TxtEcess.TextChanged, TxtSHEC.TextChanged, TxtSurcharge.TextChanged, TxtFld13III.TextChanged, TxtFld12.TextChanged, TxtFld11.TextChanged, TxtFld10.TextChanged, TxtFld8.TextChanged, TxtFld7.TextChanged, TxtFld6.TextChanged, TxtFld4c.TextChanged, TxtFld4b.TextChanged, TxtFld2.TextChanged, TxtFld1c.TextChanged, TxtFld1b.TextChanged, TxtFld1a.TextChanged
        If (fetchingdata = True Or pauseUpdate = True) Then
            Exit Sub
        End If

    End Sub

End Class

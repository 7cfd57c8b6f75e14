' Prepares the print-options dialog for the current form code. It loads settings, fills the
' authorised-person grid and the series, quarter, month and certificate-type pickers, then shows
' or hides controls by form code and financial year. The load handler works as a chain of
' overrides on the same controls, so a later block can undo an earlier one, and the order of the
' blocks decides the final state. FillState is called from inside the load and replaces the place
' text taken from the grid. InsertSectionValue is a separate public entry that rebuilds
' per-section challan totals in the database for the current org, form code and year. Option
' Compare Text makes every = string test in this file case-insensitive, so form codes match
' whatever their letter case.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Partial Public Class frmAuthorisedReportInfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Everything after the first visibility block sits in one Try, so an exception stops the
    ''' remaining setup at that point and is only logged; controls set later in the sequence keep
    ''' whatever state they already had.
    ''' </summary>
    Private Sub frmAuthorisedReportInfo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' These two codes hide the Part B box and the series picker up front; the series controls
        ' are hidden again below for every code, and only the 16/16AA and 16A/27D branches show
        ' them again.
        If gCurrentFormCode = "MTR" Or gCurrentFormCode = "SumaryTaxDedEmp" Then
            ChkRptPartB.Visible = False
            cmbSeries.Visible = False
            lblSeries.Visible = False
        End If

        Try

            ' chkNew16 is ticked for any financial year from 2010 on; a LetterToPayeePan run
            ' unticks and hides it near the end of the load.
            If gCurrentFinyear > 2009 Then
                chkNew16.Checked = True
            Else
                chkNew16.Checked = False
            End If

            ' Both fields take the org id from settings, and D_OrgCode is then the key for the
            ' grid and series lookups.
            D_OrgCode = My.Settings.gCurrentOrgID
            sBranchidWorksheet = D_OrgCode


            ' Keeps the text of today's date up to the first space, which drops the time part; if
            ' the string had no space, InStr returns 0 and Mid yields an empty string.
            txt24QDate.Text = Mid(Date.Today.Date.ToString, 1, InStr(1, Date.Today.Date.ToString, " ", CompareMethod.Text)).Trim
            With cmbquater
                .Items.Clear()
                .Items.Add("Quarter1")
                .Items.Add("Quarter2")
                .Items.Add("Quarter3")
                .Items.Add("Quarter4")
                ' Index 0 is the fallback. For registered users gCurrentQuarter is treated as 1 to
                ' 4, so quarter 3 gives index 2, "Quarter3". The quarter is set again at the end
                ' of the load without the registration check.
                .SelectedIndex = 0
                If bRegisteredUser Then
                    .SelectedIndex = gCurrentQuarter - 1
                End If
            End With


            With dgvAuthorised
                ' Column 0 is hidden and columns 1 to 4 are sized, and cells 4 and 9 of the
                ' current row are read below, so the bound source needs at least ten columns or
                ' the Catch ends the setup.
                .DataSource = rp.getAuthorzedPersonDetail(D_OrgCode)
                .Columns(0).IsVisible = False
                .Columns(1).Width = 245
                .Columns(2).Width = 240
                .Columns(3).Width = 215
                .Columns(4).Width = 215
            End With

            ' Selecting the first row gives CurrentRow a value for the reads below; with an empty
            ' source both text boxes are left unchanged.
            If dgvAuthorised.RowCount > 0 Then
                dgvAuthorised.Rows(0).IsSelected = True
            End If

            If dgvAuthorised.SelectedRows.Count > 0 Then
                With dgvAuthorised
                    txt24QFatherName.Text = .CurrentRow.Cells(4).Value.ToString
                    ' FillState overwrites this place value later in the load, so the
                    ' organisation's city takes precedence over the grid cell.
                    txt24QPlace.Text = .CurrentRow.Cells(9).Value.ToString
                End With
            End If
            ' All series and new-format controls start hidden and unticked; the 16/16AA and
            ' 16A/27D branches below turn on only what their form needs.
            lblSeries.Visible = False
            cmbSeries.Visible = False
            txtSeriesNo.Visible = False
            lblSeriesNo.Visible = False
            chknewformat.Visible = False
            chknewformat.Checked = False

            If gCurrentFormCode = "16/16AA" Then
                chkChoice.Visible = True
                cmbSeries.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList

                ' "None" is always the first entry. Rows whose first column is empty or holds that
                ' exact message text are skipped, while the 16A/27D branch below adds every row as
                ' it is.
                Using dr As OleDb.OleDbDataReader = rp.getSeriesDetail(D_OrgCode, "16")
                cmbSeries.Items.Clear()
                cmbSeries.Items.Add("None")
                While dr.Read
                    If dr(0).ToString() <> "No data exists for the row/column." And Len(Convert.ToString(dr(0))) > 0 Then
                        cmbSeries.Items.Add(dr(0).ToString)
                    End If
                End While
                End Using
                ' The financial year is compared as text, so only 2010, 2011 and 2012 show and
                ' tick the new-format box here. It is forced off later, after the certificate-type
                ' setup has read it.
                If CStr(gCurrentFinyear) = "2010" Or CStr(gCurrentFinyear) = "2011" Or CStr(gCurrentFinyear) = "2012" Then
                    chknewformat.Visible = True
                    chknewformat.Checked = True
                Else
                    chknewformat.Visible = False
                    chknewformat.Checked = False
                End If

                cmbSeries.Text = "None"
                lblSeries.Visible = True
                cmbSeries.Visible = True
            End If

            If gCurrentFormCode = "16A" Or gCurrentFormCode = "27D" Then
                Using dr As OleDb.OleDbDataReader = rp.getSeriesDetail(D_OrgCode, "16A")
                cmbSeries.Items.Clear()
                cmbSeries.Items.Add("None")
                While dr.Read
                    cmbSeries.Items.Add(dr(0).ToString)
                End While
                End Using
                cmbSeries.Text = "None"
                cmbSeries.SelectedIndex = 0

                lblSeries.Visible = True
                cmbSeries.Visible = True

                ' For these codes only 2009 turns on the new-format box.
                If CStr(gCurrentFinyear) = "2009" Then
                    chknewformat.Visible = True
                    chknewformat.Checked = True
                Else
                    chknewformat.Visible = False
                    chknewformat.Checked = False
                End If

            End If

            ' Quarterly return codes use the quarter picker and hide the series and type controls,
            ' though the type controls are shown again below for these same codes. The month
            ' picker is hidden in both branches.
            If gCurrentFormCode = "24Q" Or gCurrentFormCode = "27EQ" Or gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then
                lbl24QMonth.Visible = False
                cmb24QMonth.Visible = False
                chkChoice.Visible = False
                cmbquater.Visible = True
                lblquater.Visible = True
                lblSeries.Visible = False
                cmbSeries.Visible = False
                lblSeriesNo.Visible = False
                txtSeriesNo.Visible = False
                cmbType.Visible = False
                lblType.Visible = False

            Else
                lbl24QMonth.Visible = False
                cmb24QMonth.Visible = False
                cmbquater.Visible = False
                lblquater.Visible = False
            End If
            With cmb24QMonth
                .Items.Clear()

                ' Months run from April to March. With AsstYear 2025, 24Q and the fallback list
                ' give April 2024 to March 2025, while 26Q and 27Q give April 2025 to March 2026.
                If gCurrentFormCode = "24Q" Then
                    .Items.Add("April " & AsstYear - 1)
                    .Items.Add("May " & AsstYear - 1)
                    .Items.Add("June " & AsstYear - 1)
                    .Items.Add("July " & AsstYear - 1)
                    .Items.Add("Aug " & AsstYear - 1)
                    .Items.Add("Sep " & AsstYear - 1)
                    .Items.Add("Oct " & AsstYear - 1)
                    .Items.Add("Nov " & AsstYear - 1)
                    .Items.Add("Dec " & AsstYear - 1)
                    .Items.Add("Jan " & AsstYear)
                    .Items.Add("Feb " & AsstYear)
                    .Items.Add("March " & AsstYear)
                ElseIf gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then
                    .Items.Add("April " & AsstYear)
                    .Items.Add("May " & AsstYear)
                    .Items.Add("June " & AsstYear)
                    .Items.Add("July " & AsstYear)
                    .Items.Add("Aug " & AsstYear)
                    .Items.Add("Sep " & AsstYear)
                    .Items.Add("Oct " & AsstYear)
                    .Items.Add("Nov " & AsstYear)
                    .Items.Add("Dec " & AsstYear)
                    .Items.Add("Jan " & AsstYear + 1)
                    .Items.Add("Feb " & AsstYear + 1)
                    .Items.Add("March " & AsstYear + 1)
                Else
                    .Items.Add("April " & AsstYear - 1)
                    .Items.Add("May " & AsstYear - 1)
                    .Items.Add("June " & AsstYear - 1)
                    .Items.Add("July " & AsstYear - 1)
                    .Items.Add("Aug " & AsstYear - 1)
                    .Items.Add("Sep " & AsstYear - 1)
                    .Items.Add("Oct " & AsstYear - 1)
                    .Items.Add("Nov " & AsstYear - 1)
                    .Items.Add("Dec " & AsstYear - 1)
                    .Items.Add("Jan " & AsstYear)
                    .Items.Add("Feb " & AsstYear)
                    .Items.Add("March " & AsstYear)
                End If


            End With
            ' The list is cleared and rebuilt by the same rule, so the picker ends with exactly
            ' twelve items whatever the first pass added.
            With cmb24QMonth
                .Items.Clear()

                If gCurrentFormCode = "24Q" Then
                    .Items.Add("April " & AsstYear - 1)
                    .Items.Add("May " & AsstYear - 1)
                    .Items.Add("June " & AsstYear - 1)
                    .Items.Add("July " & AsstYear - 1)
                    .Items.Add("Aug " & AsstYear - 1)
                    .Items.Add("Sep " & AsstYear - 1)
                    .Items.Add("Oct " & AsstYear - 1)
                    .Items.Add("Nov " & AsstYear - 1)
                    .Items.Add("Dec " & AsstYear - 1)
                    .Items.Add("Jan " & AsstYear)
                    .Items.Add("Feb " & AsstYear)
                    .Items.Add("March " & AsstYear)
                ElseIf gCurrentFormCode = "26Q" Or gCurrentFormCode = "27Q" Then
                    .Items.Add("April " & AsstYear)
                    .Items.Add("May " & AsstYear)
                    .Items.Add("June " & AsstYear)
                    .Items.Add("July " & AsstYear)
                    .Items.Add("Aug " & AsstYear)
                    .Items.Add("Sep " & AsstYear)
                    .Items.Add("Oct " & AsstYear)
                    .Items.Add("Nov " & AsstYear)
                    .Items.Add("Dec " & AsstYear)
                    .Items.Add("Jan " & AsstYear + 1)
                    .Items.Add("Feb " & AsstYear + 1)
                    .Items.Add("March " & AsstYear + 1)
                Else
                    .Items.Add("April " & AsstYear - 1)
                    .Items.Add("May " & AsstYear - 1)
                    .Items.Add("June " & AsstYear - 1)
                    .Items.Add("July " & AsstYear - 1)
                    .Items.Add("Aug " & AsstYear - 1)
                    .Items.Add("Sep " & AsstYear - 1)
                    .Items.Add("Oct " & AsstYear - 1)
                    .Items.Add("Nov " & AsstYear - 1)
                    .Items.Add("Dec " & AsstYear - 1)
                    .Items.Add("Jan " & AsstYear)
                    .Items.Add("Feb " & AsstYear)
                    .Items.Add("March " & AsstYear)
                End If


                ' A LetterToPayeePan FormType is kept across loads, and any other value is
                ' replaced by the current form code. The branches below test FormType rather than
                ' gCurrentFormCode.
                If FormType <> "LetterToPayeePan" Then
                    FormType = gCurrentFormCode
                End If

                txtamedmend.Text = ""

                ' "Single" is the default type list for codes that match neither branch below,
                ' where the type picker is hidden anyway.
                With cmbType.Items
                    .Clear()
                    .Add("Single")
                End With
                cmbType.SelectedIndex = 0

                ' This reads chknewformat before it is forced off after this block. The three-way
                ' certificate type is therefore offered only when a year branch above ticked it
                ' and the other form's menuitemvalue is Single.
                If (FormType = "16A" Or FormType = "27D" Or FormType = "16/16AA") And chknewformat.Checked = True And frmAnnualQuarterReturns.menuitemvalue = "Single" Then
                    cmbType.Visible = True
                    lblType.Visible = True
                    lblType.Text = "Select Certificate Type"
                    cmbType.Left = 165

                    Label2.Text = "If Amended give Previous TDS Certificate number"

                    Label2.Visible = False
                    txtamedmend.Visible = False

                    With cmbType.Items
                        .Clear()
                        .Add("Orignal")
                        .Add("Duplicate")
                        .Add("Amended")
                    End With
                    cmbType.SelectedIndex = 0

                ElseIf (FormType = "24Q" Or FormType = "27Q" Or FormType = "26Q" Or FormType = "27EQ") Then
                    cmbType.Visible = True
                    lblType.Visible = True
                    cmbType.Left = 249
                    lblType.Text = "Has Any Statement filled earlier for this Quarter"
                    Label2.Text = "Provisional Receipt No. of Orignal Statement"
                    Label2.Visible = False
                    txtamedmend.Visible = False
                    With cmbType.Items
                        .Clear()
                        .Add("Yes")
                        .Add("No")
                        ' The earlier-statement question defaults to No, at index 1.
                        cmbType.SelectedIndex = 1
                    End With

                Else
                    cmbType.Visible = False
                    lblType.Visible = False
                    Label2.Visible = False
                    txtamedmend.Visible = False
                End If
                ' This runs after the grid fill, so its city query decides the final place text.
                FillState()
            End With
            chkChoice.Visible = False
            ' These resets come after the certificate-type test; moving them above it would make
            ' that test always false.
            chknewformat.Visible = False
            chknewformat.Checked = False
            Me.Text = "Print- " & gCurrentFormCode

            ' From financial year 2026 the four quarterly codes get a numeric caption in place of
            ' the code, and other codes keep "Print- " plus the code.
            If gCurrentFinyear >= 2026 Then
                Select Case gCurrentFormCode
                    Case "24Q"
                        Me.Text = "Print- 138"
                    Case "26Q"
                        Me.Text = "Print- 140"
                    Case "27Q"
                        Me.Text = "Print- 143"
                    Case "27EQ"
                        Me.Text = "Print- 144"
                End Select
            End If

            ' With no form code, the caption set above is replaced by an empty one and Button1 is
            ' hidden; for unregistered users the button stays visible but disabled.
            If IsNothing(gCurrentFormCode) Then
                Me.Text = ""
                Button1.Visible = False
            End If
            If Not bRegisteredUser Then
                Me.Button1.Enabled = False
            End If


            ' Part B is offered for 16/16AA only from 2012 onward. For this form and for 12BA, the
            ' box and bRptPartB always start off.
            If FormType = "16/16AA" Then
                If gCurrentFinyear < 2012 Then
                    ChkRptPartB.Visible = False
                Else
                    ChkRptPartB.Visible = True
                End If

                ChkRptPartB.Checked = False
                bRptPartB = False
            End If


            If FormType = "12BA" Then
                ChkRptPartB.Visible = False
                ChkRptPartB.Checked = False
                bRptPartB = False
            End If


            If FormType = "LetterToPayeePan" Then
                chkNew16.Checked = False
                chkNew16.Visible = False

            End If

            ' This runs unconditionally, so it replaces the quarter chosen at the top even for
            ' unregistered users.
            cmbquater.SelectedIndex = gCurrentQuarter - 1


        Catch ex As Exception
            ' Errors are shown through getErrorMsg and then logged; the form still opens with
            ' whatever setup finished.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads one city value for the current org id. Doubling single quotes keeps an id that
    ''' contains a quote inside the SQL literal.
    ''' </summary>
    Private Sub FillState()

        txt24QPlace.Text = ClsDLDataManager.GetScalarValue("Select city from organizationmaster where orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")


    End Sub
    ''' <summary>
    ''' Rebuilds the TableSection_Amount rows for one section, first by deleting and then by
    ''' inserting grouped totals. Calling it twice for the same org, form code, year and section
    ''' therefore leaves one set of rows, not two.
    ''' </summary>
    Public Sub InsertSectionValue(sectioncode As String)
        Dim sectionvalue As String = ""
        Dim insertstr As String = ""
        ' The delete uses the same four filters as the insert below, so it removes only the slice
        ' that is about to be rebuilt.
        sectionvalue = "Delete from TableSection_Amount WHERE Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND FormCode='" & Replace(gCurrentFormCode, "'", "''") & "' AND Finyear='" & gCurrentFinyear & "' AND SectionCode='" & Replace(sectioncode, "'", "''") & "'"


        ClsDLDataManager.executequery(sectionvalue, True)

        ' The insert has no column list, so the columns of TableSection_Amount must be in this
        ' order: Orgid, Challanid, Finyear, FormCode, SectionCode, TotalTaxdeposited, BSRCode,
        ' DateAmountPaid, ChSrno.
        insertstr = " INSERT into TableSection_Amount SELECT DISTINCT DT.Orgid, DT.Challanid, DT.Finyear, DT.FormCode, DT.SectionCode, SUM(DT.TotalTaxdeposited) AS TotalTaxdeposited, HT.BSRCode, DT.DateAmountPaid, HT.ChSrno FROM DeducteeTransactions2013 DT "
        ' Only deductee rows with a matching challan header for the same org and challan id are
        ' kept; rows without a header add nothing.
        insertstr &= "INNER JOIN HeadentryTaxdeposit2013 HT ON DT.Orgid=HT.Orgid AND DT.Challanid=HT.Challanid "
        insertstr &= "WHERE DT.Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DT.FormCode='" & Replace(gCurrentFormCode, "'", "''") & "' AND DT.Finyear='" & gCurrentFinyear & "' AND DT.SectionCode='" & Replace(sectioncode, "'", "''") & "' "
        ' Totals are summed per challan, section, payment date, serial and BSR code. Two rows of
        ' 100 and 250 on one challan and date give one row of 350.
        insertstr &= "GROUP BY DT.Orgid, DT.Orgid, DT.Challanid, DT.Finyear, DT.FormCode, DT.Challanid, DT.SectionCode, DT.DateAmountPaid, HT.ChSrno, HT.BSRCode"
        ClsDLDataManager.executequery(insertstr, True)
    End Sub


End Class

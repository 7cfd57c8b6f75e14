' Sets up and fills the challan list form. On load it looks up the organisation type to decide
' whether the bin view button shows, disables toolbar controls for user level 2, fills the
' search-type list by financial year and picks the starting quarter. fillGrid asks the data layer
' for the first page of challan data filtered by the chosen search, keeps the summary totals from
' its first row, and hands the table to SetPagedDataSource, which binds one empty page table per
' page to the navigator. fillGrid queries nothing until formloaded is True, and Load sets LoadType
' True for its whole run.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FrmChallanParameter
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Setting DialogResult closes the form when it is shown modally and returns Cancel to the
        ' caller.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub FrmTransactionParameter_Enter(sender As Object, e As EventArgs) Handles Me.Enter

    End Sub

    Private Sub FrmTransactionParameter_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Puts the main window caption back to product and organisation name, dropping the
        ' Annexure Details suffix that Load added.
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub

    Private Sub FrmChallanParameter_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F9 is a shortcut that moves the keyboard focus to the search-type list.
        If e.KeyCode = Keys.F9 Then
            Me.TlsSearchType.Select()
            Me.TlsSearchType.Focus()
        End If
    End Sub

    Private Sub FrmTransactionParameter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)

        ' Single quotes in the organisation id are doubled so the id stays inside the SQL string
        ' literal.
        Dim strorgtype As String = DataAccessLayer.ClsDLDataManager.GetScalarValue("SELECT P.[Text] FROM OrganizationMaster O INNER JOIN pickcode P on O.OrgType=P.ItemValue WHERE OrgId='" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "'")
        ' Only these two organisation types make the bin view button visible; for any other type
        ' its visibility is left as it was.
        If strorgtype = "Central Government" Or strorgtype = "State Government" Then
            Me.BtnBinView.Visibility = Telerik.WinControls.ElementVisibility.Visible
        End If

        LoadType = True
        Me.DgvOrgList.MasterView.TableHeaderRow.Height = 50
        FrmRegular.Text = sProdName & gCurrentOrgName & " - Annexure Details"
        Me.TlsCmbQuarter.Focus()
        SortBy = "ChallanSerial.SerialNumber"
        ' Level 2, marked Basic, gets a read-only toolbar: quarter choice, challan add, edit and
        ' delete, search and export/import are all disabled.
        If UserAuthLevel = 2 Then 'Basic
            TlsCmbQuarter.Enabled = False
            TlsNewChln.Enabled = False
            TlsEditChln.Enabled = False
            TlsDeleteChallan.Enabled = False
            ToolStripButton2.Enabled = False
            TlsSearchType.Enabled = False
            TlsExportImport.Enabled = False
            ToolStripDropDownButton1.Enabled = False
        End If

        ' From 2013 on, the Cheque Number option is left out, so list positions shift. BSR Code is
        ' index 2 from 2013 but index 3 before it, and fillGrid passes the search text by index,
        ' so the same index means a different field by year.
        If gCurrentFinyear >= 2013 Then
            TlsSearchType.Items.Clear()
            TlsSearchType.Items.Add("ALL")
            TlsSearchType.Items.Add("Challan Number")
            TlsSearchType.Items.Add("BSR Code")
            TlsSearchType.Items.Add("Date of Deposit")
            TlsSearchType.Items.Add("Tax Actual Desposited")
            TlsSearchType.Items.Add("Income tax")
            TlsSearchType.Items.Add("Interest")
            TlsSearchType.Items.Add("Total Amount")
            TlsSearchType.Items.Add("Challan Status")
            TlsSearchType.SelectedIndex = 0
        Else
            TlsSearchType.Items.Clear()
            TlsSearchType.Items.Add("ALL")
            TlsSearchType.Items.Add("Challan Number")
            TlsSearchType.Items.Add("Cheque Number")
            TlsSearchType.Items.Add("BSR Code")
            TlsSearchType.Items.Add("Date of Deposit")
            TlsSearchType.Items.Add("Tax Actual Desposited")
            TlsSearchType.Items.Add("Income tax")
            TlsSearchType.Items.Add("Interest")
            TlsSearchType.Items.Add("Total Amount")
            TlsSearchType.Items.Add("Challan Status")
            TlsSearchType.SelectedIndex = 0
        End If

        ' formloaded is set before a quarter is chosen, because fillGrid does nothing while it is
        ' False.
        formloaded = True
        If bRegisteredUser = True Then
            Try
                ' gCurrentQuarter is 1-based, so quarter 3 selects index 2; a value outside the
                ' list raises an error and the first quarter is chosen instead.
                TlsCmbQuarter.SelectedIndex = gCurrentQuarter - 1
            Catch ex As Exception
                TlsCmbQuarter.SelectedIndex = 0
            End Try

        Else
            ' Both branches choose the first quarter.
            If TlsCmbQuarter.SelectedIndex <> -1 Then
                TlsCmbQuarter.SelectedIndex = 0
            Else
                TlsCmbQuarter.SelectedIndex = 0
            End If

        End If
        LoadType = False
    End Sub

    Private Sub SetPagedDataSource(ByVal dtn As DataTable)
        ' Top padding equal to the navigator's height keeps the grid rows from starting under the
        ' navigator.
        DgvOrgList.Padding = New Padding(0, BindingNavigator1.Height, 0, 0)

        BindingNavigator1.Visible = True

        ' The total comes from the counts column of the first row. An empty table raises an error
        ' here, which fillGrid's outer Catch absorbs.
        FrmRegular.LblDeducteesPANValue.Text = "Total Records: " & Convert.ToDouble(dtn.Rows(0)("counts"))
        Application.DoEvents()

        ' The page count is counts / pageSize, rounded up, and the loop adds that many pages.
        ' For example, 45 records at 20 per page gives 2.25, rounded up to 3, so 3 pages. Each page
        ' is a schema-only clone with no rows.
        Dim PageCount As Decimal = Convert.ToDecimal(Convert.ToInt64(dtn.Rows(0)("counts")) / pageSize)
        ' Subtracting 1 gives the last page index for the loop. With 0 records the ceiling is 0,
        ' p1 is -1, and no page is added.
        Dim p1 As Int64 = Math.Ceiling(PageCount) - 1

        For iVar As Long = 0 To p1
            tables.Add(dtn.Clone)
        Next

        ' The list of page tables is bound, so each navigator position is one page.
        BindingNavigator1.BindingSource = BindingSource1
        BindingSource1.DataSource = tables
    End Sub

    Friend Sub fillGrid()
        Try
            ' Keeps the page-size combo showing the current pageSize, matched by its exact text.
            ToolStripComboBox1.SelectedIndex = ToolStripComboBox1.FindStringExact(pageSize)

            ' The binding and the page list are cleared so that pages from an earlier query don't
            ' remain.
            BindingSource1.DataSource = Nothing
            tables.Clear()

            If formloaded = True Then
                DgvOrgList.SummaryRowsBottom.Clear()
                Dim dt As New DataTable
                Dim ds As New DataSet
                ' Requests page 1 at the current pageSize. The three IIf arguments carry the
                ' search text only in the slot matching the selected search index and pass empty
                ' strings otherwise. The search-type text and the trimmed search text are passed
                ' as well.
                ds = DataAccessLayer.ClsDLDataManager.GetChallanData(My.Settings.gCurrentOrgID, gCurrentQuarter, gCurrentFinyear, gCurrentFormCode, 0, 1, pageSize, IIf(TlsSearchType.SelectedIndex = 1, TlsSearch.Text, ""), IIf(TlsSearchType.SelectedIndex = 2, TlsSearch.Text, ""), IIf(TlsSearchType.SelectedIndex = 3, TlsSearch.Text, ""), TlsSearchType.Text, TlsSearch.Text.Trim())
                dt = ds.Tables(0)
                ' Each summary is read in its own Try, so a missing column or an empty table
                ' leaves that value unchanged without stopping the rest.
                Try : SummaryEducationCess = dt.Rows(0)("SummaryEducationCess") : Catch ex As Exception : End Try
                Try : SummaryFee = dt.Rows(0)("SummaryFee") : Catch ex As Exception : End Try
                Try : SummaryIncomeTax = dt.Rows(0)("SummaryIncomeTax") : Catch ex As Exception : End Try
                Try : SummaryInterest = dt.Rows(0)("SummaryInterest") : Catch ex As Exception : End Try
                Try : SummaryOthers = dt.Rows(0)("SummaryOthers") : Catch ex As Exception : End Try
                Try : SummarySurcharge = dt.Rows(0)("SummarySurcharge") : Catch ex As Exception : End Try
                Try : SummaryTaxActualDeposited = dt.Rows(0)("SummaryTaxActualDeposited") : Catch ex As Exception : End Try
                Try : SummaryTotalAmount = dt.Rows(0)("SummaryTotalAmount") : Catch ex As Exception : End Try
                SetPagedDataSource(dt)

                If DgvOrgList.Columns.Count > 0 Then
                    Me.DgvOrgList.Columns("OrgID").IsVisible = False
                    Me.DgvOrgList.Columns("OrgName").IsVisible = False
                    Me.DgvOrgList.Columns("Challanid").IsVisible = False

                    ' From 2013 the Fees column shows and section and cheque number are hidden;
                    ' before 2013 Penalty is hidden and section and cheque number show.
                    If gCurrentFinyear >= 2013 Then
                        Me.DgvOrgList.Columns("Fees").IsVisible = True
                        Me.DgvOrgList.Columns("SectionCode").IsVisible = False
                        Me.DgvOrgList.Columns("Cheque No").IsVisible = False
                    Else
                        Me.DgvOrgList.Columns("Penalty").IsVisible = False
                        Me.DgvOrgList.Columns("SectionCode").IsVisible = True
                        Me.DgvOrgList.Columns("Cheque No").IsVisible = True
                    End If
                    Me.DgvOrgList.Columns("Cheque Date").IsVisible = False
                    ' Each cast sits in its own Try because the column may be missing or not a
                    ' date-time column. "d" shows the culture's short date.
                    Try
                        CType(DgvOrgList.Columns("Date of Deposit"), GridViewDateTimeColumn).Format = DateTimePickerFormat.Custom
                        CType(DgvOrgList.Columns("Date of Deposit"), GridViewDateTimeColumn).FormatString = "{0:d}"
                        CType(DgvOrgList.Columns("Date of Deposit"), GridViewDateTimeColumn).CustomFormat = "d"
                    Catch ex As Exception
                    End Try
                    Try
                        CType(DgvOrgList.Columns("Cheque Date"), GridViewDateTimeColumn).Format = DateTimePickerFormat.Custom
                        CType(DgvOrgList.Columns("Cheque Date"), GridViewDateTimeColumn).FormatString = "{0:d}"
                        CType(DgvOrgList.Columns("Cheque Date"), GridViewDateTimeColumn).CustomFormat = "d"
                    Catch ex As Exception
                    End Try
                End If
                Me.DgvOrgList.Columns("SerialNumber").HeaderText = "Serial Number"
                Me.DgvOrgList.Columns("SectionCode").HeaderText = "Section Code"
                Me.DgvOrgList.Columns("TotalAmount").HeaderText = "Total Amount"
                ' Only the header changes after 2017; the column is still found by its data name.
                Me.DgvOrgList.Columns("EducationCess + SHEC").HeaderText = IIf(gCurrentFinyear > 2017, "Health & EducationCess", "EducationCess + SHEC")
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

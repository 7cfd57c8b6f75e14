' Loads challan rows for the current organisation, quarter, financial year and form code into a
' Telerik grid, filtered by the search toolbar, and opens the deposit editor that matches the
' financial year for new or existing challans. Shared globals (gCurrentQuarter, gCurrentFinyear,
' gCurrentFormCode, gCurrentChallan, ChallanEdit and My.Settings.gCurrentOrgID) carry the grid
' selection to the editor forms, so they are set before an editor is shown. Changing the quarter
' toggles the toolbar buttons through ChkOpenUser and then reloads through fillGrid. The search
' controls enable, clear and rerun that same reload. Export first gathers challan ids from the
' grid into ChallanId and then hands them to ExportEmpFile.
Option Explicit On
Imports DataAccessLayer
Partial Public Class FrmChallanParameter
    Inherits Telerik.WinControls.UI.RadForm


 
    ''' <summary>
    ''' Rebinds the grid from the first table that ClsDLDataManager.GetChallanData returns, then
    ''' sets which columns are visible, how dates are formatted and the header text, all according
    ''' to the financial year.
    ''' </summary>
    Public Sub RefreshGridData()
        Try

            Dim DtBindGrid As New DataSet

            ' The search type picks which of three text slots gets the search text. For example,
            ' SelectedIndex 2 with text "ABC" passes "", "ABC", "". Index 0 leaves all three
            ' empty. The grid position and pageSize are passed along with the search type label
            ' and the trimmed text. The New DataSet above is replaced by this result.
            DtBindGrid = ClsDLDataManager.GetChallanData(My.Settings.gCurrentOrgID, gCurrentQuarter, gCurrentFinyear, gCurrentFormCode, BindingSource1.Position, 0, pageSize, IIf(TlsSearchType.SelectedIndex = 1, TlsSearch.Text, ""), IIf(TlsSearchType.SelectedIndex = 2, TlsSearch.Text, ""), IIf(TlsSearchType.SelectedIndex = 3, TlsSearch.Text, ""), TlsSearchType.Text, TlsSearch.Text.Trim)


            DgvOrgList.DataSource = DtBindGrid.Tables(0)
            If DgvOrgList.Columns.Count > 0 Then
                DgvOrgList.Columns("OrgID").IsVisible = False
                DgvOrgList.Columns("OrgName").IsVisible = False
                DgvOrgList.Columns("Challanid").IsVisible = False
                ' Years 2013 and later show Fees and hide SectionCode and Cheque No. Earlier years
                ' hide Penalty and show the section and cheque columns instead. For example, 2012
                ' takes the Else branch.
                If gCurrentFinyear >= 2013 Then
                    DgvOrgList.Columns("Fees").IsVisible = True
                    DgvOrgList.Columns("SectionCode").IsVisible = False
                    DgvOrgList.Columns("Cheque No").IsVisible = False
                Else
                    DgvOrgList.Columns("Penalty").IsVisible = False
                    DgvOrgList.Columns("SectionCode").IsVisible = True
                    DgvOrgList.Columns("Cheque No").IsVisible = True
                End If
                DgvOrgList.Columns("Cheque Date").IsVisible = False

                ' Each date column has its own Try. If the column is missing or is not a
                ' GridViewDateTimeColumn, that one is skipped and the other column still gets the
                ' short-date format.
                Try
                    CType(DgvOrgList.Columns("Date of Deposit"), Telerik.WinControls.UI.GridViewDateTimeColumn).Format = DateTimePickerFormat.Custom
                    CType(DgvOrgList.Columns("Date of Deposit"), Telerik.WinControls.UI.GridViewDateTimeColumn).FormatString = "{0:d}"
                    CType(DgvOrgList.Columns("Date of Deposit"), Telerik.WinControls.UI.GridViewDateTimeColumn).CustomFormat = "d"
                Catch ex As Exception

                End Try
                Try
                    CType(DgvOrgList.Columns("Cheque Date"), Telerik.WinControls.UI.GridViewDateTimeColumn).Format = DateTimePickerFormat.Custom
                    CType(DgvOrgList.Columns("Cheque Date"), Telerik.WinControls.UI.GridViewDateTimeColumn).FormatString = "{0:d}"
                    CType(DgvOrgList.Columns("Cheque Date"), Telerik.WinControls.UI.GridViewDateTimeColumn).CustomFormat = "d"
                Catch ex As Exception

                End Try


                
            End If
            ' This runs outside the column-count check. A missing column name throws, and the
            ' outer Catch reports and logs the error, leaving the rest of the headers unset.
            DgvOrgList.Columns("SerialNumber").HeaderText = "Serial Number"
            DgvOrgList.Columns("SectionCode").HeaderText = "Section Code"
            DgvOrgList.Columns("TotalAmount").HeaderText = "Total Amount"
            ' The label changes only for years above 2017. For example, 2017 keeps "EducationCess
            ' + SHEC" and 2018 shows "Health & EducationCess".
            DgvOrgList.Columns("EducationCess + SHEC").HeaderText = IIf(gCurrentFinyear > 2017, "Health & EducationCess", "EducationCess + SHEC")
           
        Catch ex As Exception
            ' Any failure during binding or column setup shows the generic error message and is
            ' logged. It is not rethrown.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the UPDATE by joining strings and doubles each single quote, so a value such as A'B
    ''' is sent as A''B. Failures log only the message and are swallowed, so callers cannot tell
    ''' whether the update happened.
    ''' </summary>
    Private Sub SetSectionCode(ByVal sectioncode As String, ByVal challanid As String)
        Try
            DataAccessLayer.ClsDLDataManager.executequery("update deducteetransactions set sectioncode = '" + Replace(sectioncode, "'", "''") + "' where challanid = '" + Replace(challanid, "'", "''") + "'", True)
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message)
        End Try
    End Sub
    Private Sub TstrBtnExport_Click(ByVal sender As Object, ByVal e As EventArgs)
        ExportFile("TRANSACTIONSHEET.xls", "")

    End Sub
    Private Sub TstrCboFormCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

  
    Private Sub TstrCboFinancialYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)


    End Sub

    Private Sub TlsNewChallan_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Clears the edit flag and the current challan id so the editor opens in new-challan
            ' mode. The existing FrmTaxDepositTrial instance is disposed first.
            ChallanEdit = False


            If Not FrmTaxDepositTrial.IsDisposed Then
                FrmTaxDepositTrial.Dispose()
                FrmTaxDepositTrial.Close()
            End If

            gCurrentChallan = ""
            ' Quarter indexes 0 to 3 map to quarters 1 to 4. Any other index leaves
            ' gCurrentQuarter as it was.
            If TlsCmbQuarter.SelectedIndex = 0 Then
                gCurrentQuarter = 1
            ElseIf TlsCmbQuarter.SelectedIndex = 1 Then
                gCurrentQuarter = 2
            ElseIf TlsCmbQuarter.SelectedIndex = 2 Then
                gCurrentQuarter = 3
            ElseIf TlsCmbQuarter.SelectedIndex = 3 Then
                gCurrentQuarter = 4
            End If
            ' When there are rows, the organisation id is taken from cell 0 of the current row and
            ' saved before the editor opens. With an empty grid, the editor opens with the saved
            ' organisation unchanged.
            If DgvOrgList.RowCount > 0 Then
                If DgvOrgList.CurrentCell.RowIndex < 0 Then
                    Exit Sub
                End If

                If Not IsNothing(DgvOrgList.CurrentRow) Then
                    If Not DgvOrgList.CurrentCell.RowIndex = -1 And Not DgvOrgList.CurrentCell.ColumnIndex = -1 Then
                        My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.Rows(DgvOrgList.CurrentCell.RowIndex).Cells(0).Value)
                        My.Settings.Save()
                        ChallanEdit = False
                        FrmTaxDepositTrial.Show()
                    End If
                End If
            Else
                FrmTaxDepositTrial.Show()

            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub TlsEditChallan_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' The outer Finally makes fillGrid run on every path out of this handler: the early Exit
        ' Sub, a logged inner exception, or a normal return.
        Try
            Try
                If DgvOrgList.CurrentRow Is Nothing Then Exit Sub
                If DgvOrgList.CurrentRow.Index <> -1 Then
                    ChallanEdit = True
                    gCurrentChallan = Convert.ToString(DgvOrgList.CurrentRow.Cells("Challanid").Value)
                    My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.CurrentRow.Cells("Orgid").Value)
                    ' gCurrentFormCode comes from the row's SectionCode cell through
                    ' sec.getFormCodeFromvalue, so the editor opens under that row's form code.
                    gCurrentFormCode = sec.getFormCodeFromvalue(Convert.ToString(DgvOrgList.CurrentRow.Cells("SectionCode").Value))
                    gCurrentFinyear = gCurrentFinyear
                    ' Selects the editor by year. 2026 and later use the 2026 form, 2012 and
                    ' earlier use the old form as a modal dialog, and years in between use the
                    ' 2013 form. For example, 2019 opens FrmTaxDepositTrial2013.
                    If gCurrentFinyear >= 2026 Then

                        If Not FrmTaxDepositTrial2026.IsDisposed Then
                            FrmTaxDepositTrial2026.Dispose()
                        End If
                        gCurrentChallan = Convert.ToString(DgvOrgList.CurrentRow.Cells("Challanid").Value)
                        My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.CurrentRow.Cells("Orgid").Value)
                        gCurrentFinyear = gCurrentFinyear
                        ' TopLevel must be False before a form can be added to another control's
                        ' Controls collection. WinForms rejects a top-level control there.
                        FrmTaxDepositTrial2026.TopLevel = False
                        FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial2026)

                        FrmTaxDepositTrial2026.Dock = DockStyle.Fill
                        ChallanEdit = True
                        ' The embedded editor hides its OK button in the strip.
                        FrmTaxDepositTrial2026.tlsBtnTaxDtOk.VisibleInStrip = False
                        FrmTaxDepositTrial2026.BringToFront()
                        FrmTaxDepositTrial2026.Show()

                    ElseIf gCurrentFinyear <= 2012 Then
                        ChallanSection = Convert.ToString(DgvOrgList.CurrentRow.Cells("SectionCode").Value)
                        FrmTaxDepositTrial.ShowInTaskbar = False
                        ' ShowDialog blocks, so in this branch the Finally refresh runs only after
                        ' the dialog closes. In the embedded branches Show returns at once, so the
                        ' grid reloads as soon as the editor appears.
                        FrmTaxDepositTrial.ShowDialog(Me)
                        FrmTaxDepositTrial.BringToFront()

                    Else
                        If Not FrmTaxDepositTrial2013.IsDisposed Then
                            FrmTaxDepositTrial2013.Dispose()
                        End If
                        gCurrentChallan = Convert.ToString(DgvOrgList.CurrentRow.Cells("Challanid").Value)
                        My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.CurrentRow.Cells("Orgid").Value)
                        gCurrentFinyear = gCurrentFinyear
                        FrmTaxDepositTrial2013.TopLevel = False
                        FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial2013)
                        FrmTaxDepositTrial2013.Dock = DockStyle.Fill
                        ChallanEdit = True
                        FrmTaxDepositTrial2013.tlsBtnTaxDtOk.VisibleInStrip = False
                        FrmTaxDepositTrial2013.BringToFront()
                        FrmTaxDepositTrial2013.Show()
                    End If
                End If
            Catch ex As Exception
                Clslogger.LogInfo(ex)
            End Try
        Finally
            fillGrid()
        End Try
    End Sub
    Private Sub TlsCmbQuarter_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TlsCmbQuarter.SelectedIndexChanged
        If TlsCmbQuarter.SelectedIndex = 0 Then
            gCurrentQuarter = 1
        ElseIf TlsCmbQuarter.SelectedIndex = 1 Then
            gCurrentQuarter = 2
        ElseIf TlsCmbQuarter.SelectedIndex = 2 Then
            gCurrentQuarter = 3
        ElseIf TlsCmbQuarter.SelectedIndex = 3 Then
            gCurrentQuarter = 4
        End If
        FrmRegular.lblQuarter.Text = "Quarter " & gCurrentQuarter
        ' When ChkOpenUser returns True for this organisation, user, year, quarter tag (for
        ' example "Q3") and form code, six toolbar items are disabled and collapsed. Otherwise all
        ' six are restored.
        If ChkOpenUser(My.Settings.gCurrentOrgID.ToString, strUser, gCurrentFinyear, "Q" & gCurrentQuarter, gCurrentFormCode) = True Then
            TlsNewChln.Enabled = False
            TlsNewChln.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            TlsEditChln.Enabled = False
            TlsEditChln.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            TlsDeleteChallan.Enabled = False
            TlsDeleteChallan.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            TlsReport.Enabled = False
            TlsReport.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            ToolStripDropDownButton1.Enabled = False
            ToolStripDropDownButton1.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
            CommandBarButton2.Enabled = False
            CommandBarButton2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Else


            TlsNewChln.Enabled = True
            TlsNewChln.Visibility = Telerik.WinControls.ElementVisibility.Visible
            TlsEditChln.Enabled = True
            TlsEditChln.Visibility = Telerik.WinControls.ElementVisibility.Visible
            TlsDeleteChallan.Enabled = True
            TlsDeleteChallan.Visibility = Telerik.WinControls.ElementVisibility.Visible
            TlsReport.Enabled = True
            TlsReport.Visibility = Telerik.WinControls.ElementVisibility.Visible
            ToolStripDropDownButton1.Enabled = True
            ToolStripDropDownButton1.Visibility = Telerik.WinControls.ElementVisibility.Visible
            CommandBarButton2.Enabled = True
            CommandBarButton2.Visibility = Telerik.WinControls.ElementVisibility.Visible
        End If
        ' Reloads the grid for the newly chosen quarter whichever button state was applied.
        fillGrid()
    End Sub

    Private Sub TlsCmbOrg_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub TlsSearchType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TlsSearchType.SelectedIndexChanged
        ' Index 0 means no search type. Only a real type enables the text box and the Go button.
        If TlsSearchType.SelectedIndex > 0 Then
            TlsSearch.Enabled = True
            TlsGo.Enabled = True
        Else
            TlsSearch.Text = ""
            TlsSearch.Enabled = False
            TlsGo.Enabled = False
            TlsSearchType.ResumeLayout(True)
            ' Clearing the search reloads the grid, except while LoadType is True.
            If LoadType = False Then
                fillGrid()
            End If
        End If
    End Sub

    Private Sub TlsGo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TlsGo.Click
        fillGrid()
    End Sub

    Private Sub TlsSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TlsSearch.KeyPress
        ' Character code 39 is the apostrophe. Marking it handled keeps typed single quotes out of
        ' the search text.
        If Asc(e.KeyChar) = 39 Then e.Handled = True
    End Sub

    Private Sub TlsSearch_TextChanged(sender As Object, e As EventArgs) Handles TlsSearch.TextChanged

        ' Go is shown in the strip only while the search box has text.
        If Len(TlsSearch.Text) > 0 Then
            TlsGo.VisibleInStrip = True
        Else
            TlsGo.VisibleInStrip = False

        End If
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' If the index was not already 0, this fires TlsSearchType_SelectedIndexChanged, which
        ' clears the search text before the reload below.
        TlsSearchType.SelectedIndex = 0
        fillGrid()

    End Sub
    ''' <summary>
    ''' Fills the shared ChallanId array from the grid's Challanid cells. Export reads that array
    ''' afterward.
    ''' </summary>
    Public Sub GetChallanIDtoExport()
        ' After this Erase the array stays Nothing until a row with an id is found. Its
        ' indexes follow grid row positions, which has two effects. Rows with a DBNull id leave
        ' Nothing entries between filled ones. Trailing DBNull rows are left out of the array's
        ' length.
        Erase ChallanId
        For i As Int16 = 0 To DgvOrgList.Rows.Count - 1
            If IsDBNull(DgvOrgList.Rows(i).Cells("Challanid").Value) = False Then
                ' The upper bound is set to the row index, so the array length follows the last
                ' row that has an id.
                ReDim Preserve ChallanId(i)
                ChallanId(i) = Convert.ToString(DgvOrgList.Rows(i).Cells("Challanid").Value)
            End If

        Next
    End Sub
    Private Sub ImportToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ImportToolStripMenuItem.Click
        ' This fixed value 5 is passed to ExportEmpFile as its ending location on both year paths.
        Const Export_ENDING_LOCATION As Integer = 5
        Try

            ' An empty grid and a grid with no non-null challan ids each stop with their own
            ' message before any export runs.
            If DgvOrgList.RowCount = 0 Then
                ShowMessage("No Data To Export", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            GetChallanIDtoExport()
            If IsNothing(ChallanId) Then
                ShowMessage("No Challan Found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' For 2013 and later, the file name is "Deposit", then the form code, then "2013.xls",
            ' and the financial year is passed. Earlier years use Deposit.xls and pass 0 for the
            ' year.
            If gCurrentFinyear >= 2013 Then
                ExportEmpFile("Deposit" & gCurrentFormCode & "2013.xls", ChallanId, Export_ENDING_LOCATION, gCurrentFormCode, gCurrentFinyear)
            Else
                ExportEmpFile("Deposit.xls", ChallanId, Export_ENDING_LOCATION, gCurrentFormCode, 0)
            End If
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)

        End Try


    End Sub
   
End Class

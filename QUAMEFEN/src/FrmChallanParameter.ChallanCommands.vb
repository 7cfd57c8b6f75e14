' Toolbar handlers for the challan list: create, edit and delete challans, and open the challan
' report. Each picks one of three entry forms by financial year (2026 and later, 2013 to 2025,
' earlier) and usually docks it inside FrmRegular.PnlMain. State is passed through shared globals
' rather than arguments: modCommon.gCurrentQuarter, gCurrentChallan, gCurrentFinyear,
' My.Settings.gCurrentOrgID, ChallanEdit and ChallanSection. Delete removes the selected challans
' and then calls ReSetSerialNumberOnDeletion to close gaps in the numbering. Edit and delete
' always refresh the grid through fillGrid in their Finally blocks, and every handler that catches
' an error shows it through getErrorMsg and logs it.
Imports QUAMEFEN.modCommon
Imports Telerik.WinControls

Imports QUAMEFEN.Clslogger
Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class FrmChallanParameter
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Opens a blank challan form. It maps combo index 0 to 3 onto quarters 1 to 4; if nothing is
    ''' selected (index -1), gCurrentQuarter keeps its previous value.
    ''' </summary>
    Private Sub TlsNewChln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsNewChln.Click
        Try
            ChallanEdit = False
            Select Case TlsCmbQuarter.SelectedIndex
                Case 0
                    modCommon.gCurrentQuarter = 1
                Case 1
                    modCommon.gCurrentQuarter = 2
                Case 2
                    modCommon.gCurrentQuarter = 3
                Case 3
                    modCommon.gCurrentQuarter = 4

            End Select

            ' Case order matters because Select Case takes the first match. For example, 2027 gets
            ' the 2026 form, 2020 falls through to the 2013 form, and 2012 reaches Case Else.
            Select Case modCommon.gCurrentFinyear
                Case Is >= 2026
                    ' The existing instance is disposed so that the next reference to the default
                    ' form instance yields a fresh, empty form.
                    If Not FrmTaxDepositTrial2026.IsDisposed Then FrmTaxDepositTrial2026.Dispose()
                    ' An empty gCurrentChallan tells the entry form it is creating a challan
                    ' rather than loading one.
                    modCommon.gCurrentChallan = ""
                    ' TopLevel must be False before the form is added to another control's
                    ' Controls collection; a top-level form cannot be a child control.
                    FrmTaxDepositTrial2026.TopLevel = False
                    FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial2026)
                    FrmTaxDepositTrial2026.Dock = DockStyle.Fill
                    ' When the grid has rows, the organisation comes from the current row. When it
                    ' is empty, the form opens with whatever gCurrentOrgID was last saved.
                    If DgvOrgList.RowCount > 0 Then
                        ' Leaving here means the form has already been added to the panel but is
                        ' never shown.
                        If DgvOrgList.CurrentRow.Index < 0 Then
                            Exit Sub
                        End If
                        If Not IsNothing(DgvOrgList.CurrentRow) Then
                            If DgvOrgList.CurrentRow.Index <> -1 And DgvOrgList.CurrentColumn.Index <> -1 Then
                                ' The OrgID is saved to user settings, so it persists after the
                                ' application closes. The entry form and
                                ' ReSetSerialNumberOnDeletion read it from there.
                                My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.Rows(DgvOrgList.CurrentRow.Index).Cells("OrgID").Value)
                                My.Settings.Save()
                                ChallanEdit = False
                                ' The OK button is shown in create mode; the edit handler hides
                                ' it.
                                FrmTaxDepositTrial2026.tlsBtnTaxDtOk.VisibleInStrip = True
                                FrmTaxDepositTrial2026.BringToFront()
                                FrmTaxDepositTrial2026.Show()
                                FrmTaxDepositTrial2026.BringToFront()
                                ' Exit Select stops execution of this Case block.
                                Exit Select
                            End If
                        End If
                    Else
                        FrmTaxDepositTrial2026.BringToFront()
                        FrmTaxDepositTrial2026.Show()
                        FrmTaxDepositTrial2026.BringToFront()
                    End If

                Case Is >= 2013
                    If Not FrmTaxDepositTrial2013.IsDisposed Then FrmTaxDepositTrial2013.Dispose()
                    modCommon.gCurrentChallan = ""
                    FrmTaxDepositTrial2013.TopLevel = False
                    FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial2013)
                    FrmTaxDepositTrial2013.Dock = DockStyle.Fill
                    If DgvOrgList.RowCount > 0 Then
                        If DgvOrgList.CurrentRow.Index < 0 Then
                            Exit Sub
                        End If
                        If Not IsNothing(DgvOrgList.CurrentRow) Then
                            If DgvOrgList.CurrentRow.Index <> -1 And DgvOrgList.CurrentColumn.Index <> -1 Then
                                My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.Rows(DgvOrgList.CurrentRow.Index).Cells("OrgID").Value)
                                My.Settings.Save()
                                ChallanEdit = False
                                FrmTaxDepositTrial2013.tlsBtnTaxDtOk.VisibleInStrip = True
                                FrmTaxDepositTrial2013.BringToFront()
                                FrmTaxDepositTrial2013.Show()
                                FrmTaxDepositTrial2013.BringToFront()
                                Exit Select
                            End If
                        End If
                    Else
                        FrmTaxDepositTrial2013.BringToFront()
                        FrmTaxDepositTrial2013.Show()
                        FrmTaxDepositTrial2013.BringToFront()
                    End If

                Case Else
                    If Not FrmTaxDepositTrial.IsDisposed Then FrmTaxDepositTrial.Dispose()
                    modCommon.gCurrentChallan = ""
                    FrmTaxDepositTrial.TopLevel = False
                    FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial)
                    FrmTaxDepositTrial.Dock = DockStyle.Fill
                    If DgvOrgList.RowCount > 0 Then
                        If DgvOrgList.CurrentRow.Index < 0 Then
                            Exit Sub
                        End If
                        If Not IsNothing(DgvOrgList.CurrentRow) Then
                            If DgvOrgList.CurrentRow.Index <> -1 And DgvOrgList.CurrentColumn.Index <> -1 Then
                                My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.Rows(DgvOrgList.CurrentRow.Index).Cells("OrgID").Value)
                                My.Settings.Save()
                                ChallanEdit = False
                                FrmTaxDepositTrial.BringToFront()
                                FrmTaxDepositTrial.tlsBtnTaxDtOk.VisibleInStrip = True
                                FrmTaxDepositTrial.BringToFront()
                                FrmTaxDepositTrial.Show()
                                Exit Select
                            End If
                        End If
                    Else
                        FrmTaxDepositTrial.BringToFront()
                        FrmTaxDepositTrial.Show()
                        FrmTaxDepositTrial.BringToFront()
                    End If
            End Select
        Catch ex As Exception
            ' The error is shown to the user first and then written to the log.
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the challan in the current grid row for editing. Summary rows and rows without a
    ''' Challanid are ignored.
    ''' </summary>
    Private Sub TlsEditChln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsEditChln.Click
        Try

            If DgvOrgList.CurrentRow Is Nothing Then Exit Sub
            If TypeOf DgvOrgList.MasterTemplate.CurrentRow Is GridViewSummaryRowInfo Then
                Exit Sub
            End If


            ' The current row's index is its place in Rows, the data collection, not in the sorted or filtered view.
            Dim RowIndex As Integer = DgvOrgList.MasterTemplate.CurrentRow.Index
            ' Only a row with a valid position in Rows is processed.
            If (Not DgvOrgList.Rows(RowIndex).Index = -1) Then
                ChallanEdit = True
                ' An empty Challanid (for example, a DBNull cell) converts to an empty string, and
                ' the handler then does nothing.
                If Len(Convert.ToString(DgvOrgList.Rows(RowIndex).Cells("Challanid").Value)) > 0 Then
                    modCommon.gCurrentChallan = Convert.ToString(DgvOrgList.Rows(RowIndex).Cells("Challanid").Value)
                    My.Settings.gCurrentOrgID = Convert.ToString(DgvOrgList.Rows(RowIndex).Cells("Orgid").Value)
                    modCommon.gCurrentFinyear = modCommon.gCurrentFinyear

                    ' Years before 2013 open the older form modally, owned by this form. Years
                    ' 2013 to 2025 and 2026 onward are docked into the main panel and shown
                    ' non-modally. For example, 2012 opens a dialog, while 2015 opens the embedded
                    ' 2013 form.
                    If modCommon.gCurrentFinyear < 2026 Then
                        If modCommon.gCurrentFinyear <= 2012 Then
                            ChallanSection = Convert.ToString(DgvOrgList.Rows(RowIndex).Cells("SectionCode").Value)
                            ' Closing any visible instance first matters because ShowDialog throws
                            ' on a form that is already visible.
                            FrmTaxDepositTrial.Close()

                            FrmTaxDepositTrial.SerialNumberForEdit = Convert.ToString(DgvOrgList.Rows(RowIndex).Cells("SerialNumber").Value)

                            FrmTaxDepositTrial.tlsBtnTaxDtOk.VisibleInStrip = False
                            FrmTaxDepositTrial.ShowInTaskbar = False
                            FrmTaxDepositTrial.BringToFront()
                            ' ShowDialog blocks until the user closes the form, so the fillGrid
                            ' call in Finally sees the edited data. The embedded forms in the
                            ' other branches return from Show at once, so fillGrid runs before the
                            ' user has made changes.
                            FrmTaxDepositTrial.ShowDialog(Me)
                            FrmTaxDepositTrial.BringToFront()
                        Else
                            ' Recreates the 2013 form the same way as the create path, but leaves
                            ' gCurrentChallan set so the form loads the chosen challan.
                            If Not FrmTaxDepositTrial2013.IsDisposed Then FrmTaxDepositTrial2013.Dispose()
                            FrmTaxDepositTrial2013.TopLevel = False
                            FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial2013)
                            FrmTaxDepositTrial2013.Dock = DockStyle.Fill
                            ChallanEdit = True
                            ChallanSection = Convert.ToString(DgvOrgList.Rows(RowIndex).Cells("SectionCode").Value)
                            FrmTaxDepositTrial2013.tlsBtnTaxDtOk.VisibleInStrip = False
                            FrmTaxDepositTrial2013.ShowInTaskbar = False
                            FrmTaxDepositTrial2013.BringToFront()
                            FrmTaxDepositTrial2013.Show()
                            FrmTaxDepositTrial2013.BringToFront()
                        End If
                    Else
                        If Not FrmTaxDepositTrial2026.IsDisposed Then FrmTaxDepositTrial2026.Dispose()
                        FrmTaxDepositTrial2026.TopLevel = False
                        FrmRegular.PnlMain.Controls.Add(FrmTaxDepositTrial2026)
                        FrmTaxDepositTrial2026.Dock = DockStyle.Fill
                        ChallanEdit = True
                        ChallanSection = Convert.ToString(DgvOrgList.Rows(RowIndex).Cells("SectionCode").Value)
                        FrmTaxDepositTrial2026.tlsBtnTaxDtOk.VisibleInStrip = False
                        FrmTaxDepositTrial2026.ShowInTaskbar = False
                        FrmTaxDepositTrial2026.BringToFront()
                        FrmTaxDepositTrial2026.Show()
                        FrmTaxDepositTrial2026.BringToFront()

                    End If
                End If
            End If
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            ' Finally also runs after the Exit Sub statements inside Try, so the grid is refreshed
            ' even when nothing was edited.
            Call fillGrid()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every selected challan after one confirmation, then renumbers the challans that
    ''' remain.
    ''' </summary>
    Private Sub TlsDeleteChallan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsDeleteChallan.Click
        Dim selectedItems() As String
        Dim inc As Integer
        Try
            If DgvOrgList.RowCount = 0 Then Exit Sub
            ChallanEdit = False
            ReDim selectedItems(0)
            inc = 0
            If DgvOrgList.SelectedRows.Count = 0 Then Exit Sub
            ' The array is sized to the selection count, so inc indexes each selected row exactly
            ' once.
            Dim selectedlen As Integer = DgvOrgList.SelectedRows.Count - 1
            ReDim Preserve selectedItems(0 To selectedlen)
            For Each row As GridViewDataRowInfo In DgvOrgList.SelectedRows
                selectedItems(inc) = Convert.ToString(row.Cells("Challanid").Value)
                inc += 1

            Next
            If selectedItems.Length = 1 And IsNothing(selectedItems(0)) Then
                Exit Sub
            End If
            If ShowMessage("Do you want to delete the challan", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                For i As Integer = 0 To selectedItems.Length - 1
                    If Not IsNothing(selectedItems(i)) Then
                        Dim challan(0) As String
                        challan(0) = selectedItems(i)
                        ' Each challan is deleted in its own call, as a one-element array,
                        ' together with the current financial year.
                        ClsDLChallan.DeleteChallan(challan, modCommon.gCurrentFinyear)
                    End If
                Next
                ' Renumbering runs once, after all deletions, so serials are compacted against the
                ' final set of challans.
                ReSetSerialNumberOnDeletion()
            End If
        Catch ex As Exception
            Call getErrorMsg()
            Clslogger.LogInfo(ex)
        Finally
            Call fillGrid()
        End Try
    End Sub
    ''' <summary>
    ''' Renumbers the challans of the current organisation, financial year, quarter and form code as
    ''' 1..n, keeping their existing order. For example, remaining serials 1, 3, 4 become 1, 2, 3.
    ''' The method reads only globals, so callers must set gCurrentOrgID, gCurrentFinyear,
    ''' gCurrentQuarter and gCurrentFormCode beforehand.
    ''' </summary>
    Public Sub ReSetSerialNumberOnDeletion()
        Dim gDataTable As New DataTable
        ' Years from 2013 onward are matched through HeadEntryTaxDeposit2013; earlier years use
        ' HeadEntryTaxDeposit.
        If modCommon.gCurrentFinyear >= 2013 Then
            ' Single quotes in string values are doubled so they stay inside the SQL literals. The
            ' year and quarter are numeric and are inserted directly.
            gDataTable = ClsDLDataManager.getTable("select CS.SerialNumber,CS.ChallnID from ChallanSerial CS inner join HeadEntryTaxDeposit2013 HET on HET.challanID = CS.ChallnID where HET.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and HET.FinYear = " & modCommon.gCurrentFinyear & " and HET.CH_Qtr = " & modCommon.gCurrentQuarter & " and het.FormCode = '" & Replace(modCommon.gCurrentFormCode, "'", "''") & "' order by  CS.SerialNumber", True, False)
        Else
            gDataTable = ClsDLDataManager.getTable("select CS.SerialNumber,CS.ChallnID from ChallanSerial CS inner join HeadEntryTaxDeposit HET on HET.challanID = CS.ChallnID where HET.Orgid = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and HET.FinYear = " & modCommon.gCurrentFinyear & " and HET.CH_Qtr = " & modCommon.gCurrentQuarter & " and het.FormCode = '" & Replace(modCommon.gCurrentFormCode, "'", "''") & "' order by  CS.SerialNumber", True, False)
        End If
        ' When no challans remain, nothing is updated.
        If gDataTable.Rows.Count > 0 Then
            Dim SerialIncrement As Integer = 1
            For i As Integer = 0 To gDataTable.Rows.Count - 1
                ' Column 1 of the result is ChallnID, as given in the select list. The same new
                ' serial is written to ChallanSerial and ChallanTranSerial so the two tables stay
                ' consistent.
                ClsDLDataManager.executequery("update challanserial set SerialNumber =" & SerialIncrement & " where ChallnID='" & Replace(gDataTable.Rows(i)(1).ToString, "'", "''") & "' ", True)
                ClsDLDataManager.executequery("update ChallanTranSerial set ChallanSerial =" & SerialIncrement & " where ChallanID='" & Replace(gDataTable.Rows(i)(1).ToString, "'", "''") & "' ", True)
                ' Only the 2013 header table has a ChSrno column to keep in step; earlier years
                ' update just the two serial tables.
                If modCommon.gCurrentFinyear >= 2013 Then
                    ClsDLDataManager.executequery("Update HeadEntryTaxDeposit2013 Set ChSrno =" & SerialIncrement & " where challanID='" & Replace(gDataTable.Rows(i)(1).ToString, "'", "''") & "' and orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and FinYear = " & modCommon.gCurrentFinyear & " ", True)
                End If
                ' Serials follow the order of the query (by old SerialNumber), so relative order
                ' is preserved.
                SerialIncrement += 1
            Next
        End If

    End Sub
    ''' <summary>
    ''' Opens the challan report for the saved organisation. Nothing happens when the grid is empty.
    ''' </summary>
    Private Sub TlsReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsReport.Click
        If DgvOrgList.RowCount > 0 Then
            frmTaxChallanInfo.orgname = My.Settings.gCurrentOrgID.ToString
            Select Case modCommon.gCurrentFinyear
                ' From 2013 onward the report is not filtered by section, so the section label and
                ' combo are hidden and sectioncode is cleared.
                Case Is >= 2013
                    frmTaxChallanInfo.sectioncode = ""
                    frmTaxChallanInfo.ToolStripLabel2.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                    frmTaxChallanInfo.ToolStripLabel1.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                    frmTaxChallanInfo.tlscmbsection.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
                    frmTaxChallanInfo.StartPosition = FormStartPosition.CenterParent
                    frmTaxChallanInfo.ShowDialog(Me)
                    ' This form closes itself only after the modal report has been dismissed.
                    Me.Close()
                Case Else
                    ' Before 2013 the section is read from the current row's cell at index 3. If
                    ' that cell is empty, the report does not open and this form stays open.
                    If Len(Convert.ToString(DgvOrgList.Rows(DgvOrgList.CurrentRow.Index).Cells(3).Value)) > 0 Then
                        frmTaxChallanInfo.ToolStripLabel2.Visibility = Telerik.WinControls.ElementVisibility.Visible
                        frmTaxChallanInfo.tlscmbsection.Visibility = Telerik.WinControls.ElementVisibility.Visible
                        frmTaxChallanInfo.sectioncode = Convert.ToString(DgvOrgList.Rows(DgvOrgList.CurrentRow.Index).Cells(3).Value)
                        frmTaxChallanInfo.StartPosition = FormStartPosition.CenterParent
                        frmTaxChallanInfo.ShowDialog(Me)
                        Me.Close()
                    End If
            End Select
        End If
    End Sub

End Class

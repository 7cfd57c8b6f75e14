' Fills a deductee list for the current organisation and opens the deduction-entry form that
' matches the financial year for a chosen challan. AddDeductee reads a challan row from
' DGChallanC3, either by index or the current row. It copies the organisation, challan and section
' into shared globals and passes the serial and selection to the target form. Unless the row is
' flagged "D", it then calls AddDeducteeTransaction, which picks the form by gCurrentFinyear.
' Lstvalue copies a picked list item back into the name and PAN fields.
Option Compare Text

Imports DataAccessLayer

Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    '*****************************************************
    '*****************************************************

    Private Sub AddLstViewData()

        ' sSQL holds only the WHERE and ORDER BY tail, and strNum receives the full statement
        ' built from it.
        Dim sSQL As String = ""
        Dim intCtr As Integer = 0

        strNum = ""
        ' A blank name lists every deductee of the organisation. Otherwise it is a prefix match,
        ' so typing Ra gives FirstName LIKE 'Ra%', and an apostrophe is doubled so it stays inside
        ' the SQL literal.
        If Trim(txtDeducteeName.Text) = "" Then
            sSQL = "where Orgid='" & My.Settings.gCurrentOrgID & "' order by FirstName"
        Else
            sSQL = "where Orgid='" & My.Settings.gCurrentOrgID & "' and FirstName LIKE '" & Replace(txtDeducteeName.Text, "'", "''") & "%'  order by FirstName"

        End If
        strNum = "Select Deducteeid,FirstName,Pan from  DeducteeMaster " & sSQL
        Dim loRs As OleDb.OleDbDataReader
        loRs = ClsDLDataManager.getDataReader(strNum)

        ' Clearing first stops new rows from being appended after the results of a previous
        ' search.
        If lstviewDeductee.Items.Count > 0 Then
            lstviewDeductee.Items.Clear()
            lstviewDeductee.Refresh()
        End If
        ' Columns 0 and 2 hold Deducteeid and Pan. Zero width hides them while keeping the values
        ' that Lstvalue reads back.
        lstviewDeductee.Columns(0).Width = 0
        lstviewDeductee.Columns(2).Width = 0
        Do While loRs.Read
            ' The new item's index equals the count before Add, so the third row lands at index 2.
            ' Its text is Deducteeid, followed by FirstName and Pan as subitems 1 and 2.
            intCtr = lstviewDeductee.Items.Count
            lstviewDeductee.Items.Add(loRs.Item(0).ToString)
            lstviewDeductee.Items(intCtr).SubItems.Add(loRs.Item(1).ToString)
            lstviewDeductee.Items(intCtr).SubItems.Add(loRs.Item(2).ToString)
            intCtr += 1
        Loop
        lstviewDeductee.Columns(0).Width = 0
        lstviewDeductee.Columns(2).Width = 0
        lstviewDeductee.Refresh()
        loRs.Close()
    End Sub

    Private Sub AddDeducteeTransaction()
        Try


            ' The cases are tested in order, so a year of 2030 takes the first branch, 2013 to
            ' 2025 the second, and anything earlier the last.
            Select Case gCurrentFinyear

                Case Is >= 2026

                    frmOtherSectionCalculation2026Revised.tlsBtnSaveNext.Enabled = False

                    gCurrentFormCode = GlobalRevisedFunction.StrCmbFormCode
                    gCurrentTransaction = ""

                    ' Form codes 26q, 27q and 27eq label the create button for recipients, and
                    ' every other code labels it for employees.
                    If gCurrentFormCode.ToLower = "26q" Or gCurrentFormCode.ToLower = "27q" Or gCurrentFormCode.ToLower = "27eq" Then

                        frmOtherSectionCalculation2026Revised.BtnCreateEmp.Text = "Create New Recepient"

                    Else

                        frmOtherSectionCalculation2026Revised.BtnCreateEmp.Text = "Create New Employee"
                    End If

                    ' The serial comes from the first selected grid row, not from the row
                    ' AddDeductee used. With no selection this throws and is handled by the Catch
                    ' below.
                    frmOtherSectionCalculation2026Revised.ChallanSerialRevised = Convert.ToString(DGChallanC3.Rows(DGChallanC3.SelectedRows(0).Index).Cells("SerialNumber").Value)

                    frmOtherSectionCalculation2026Revised.sFSelDDR = sFSelDD

                    ' The 2026 form is hosted inside frmRevisedM's panel rather than shown as a
                    ' window. TopLevel must be False before it is added to PnlMain. Dock fills the
                    ' panel, and DoEvents lets it paint. The call does not block, so this method
                    ' returns at once.
                    Me.TopMost = False
                    frmOtherSectionCalculation2026Revised.WindowState = FormWindowState.Normal
                    With frmOtherSectionCalculation2026Revised
                        .TopLevel = False
                        frmOtherSectionCalculation2026Revised.Visible = False
                        frmRevisedM.PnlMain.Controls.Add(frmOtherSectionCalculation2026Revised)
                        .Dock = DockStyle.Fill
                        .Show()

                        frmOtherSectionCalculation2026Revised.Visible = True
                        .BringToFront()
                        Application.DoEvents()

                    End With

                Case Is >= 2013

                    frmOtherSectionCalculation2013Revised.tlsBtnSaveNext.Enabled = False

                    gCurrentFormCode = GlobalRevisedFunction.StrCmbFormCode
                    gCurrentTransaction = ""

                    If gCurrentFormCode.ToLower = "26q" Or gCurrentFormCode.ToLower = "27q" Or gCurrentFormCode.ToLower = "27eq" Then

                        frmOtherSectionCalculation2013Revised.BtnCreateEmp.Text = "Create New Recepient"

                    Else

                        frmOtherSectionCalculation2013Revised.BtnCreateEmp.Text = "Create New Employee"
                    End If

                    frmOtherSectionCalculation2013Revised.sFSelDDR = sFSelDD

                    ' The 2013 form is shown modally and owned by this form, so execution waits
                    ' here until it closes.
                    Me.TopMost = True
                    frmOtherSectionCalculation2013Revised.ShowDialog(Me)

                Case Else

                    gCurrentFormCode = GlobalRevisedFunction.StrCmbFormCode
                    gCurrentTransaction = ""
                    ' Any open instance is closed first. The flags then mark a fresh entry rather
                    ' than an edit, and BringToFront runs only after the modal dialog has been
                    ' closed.
                    frmOtherSectionCalculationRevised.Close()
                    If gCurrentFormCode.ToLower = "26q" Or gCurrentFormCode.ToLower = "27q" Or gCurrentFormCode.ToLower = "27eq" Then

                        frmOtherSectionCalculationRevised.BtnCreateEmp.Text = "Create New Recepient"

                    Else

                        frmOtherSectionCalculationRevised.BtnCreateEmp.Text = "Create New Employee"
                    End If

                    frmOtherSectionCalculationRevised.newtransation = True
                    frmOtherSectionCalculationRevised.SectionFromEdit = False
                    frmOtherSectionCalculationRevised.ShowInTaskbar = False

                    frmOtherSectionCalculationRevised.sFSelDDR = sFSelDD

                    frmOtherSectionCalculationRevised.ShowDialog(Me)
                    frmOtherSectionCalculationRevised.BringToFront()
            End Select

        Catch ex As Exception
            ' Failures are reported through getErrorMsg and logged, not rethrown, so the caller
            ' continues normally.
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>
    ''' sind is a row index into DGChallanC3. The default of -1 switches to the grid's CurrentRow
    ''' instead.
    ''' </summary>
    Friend Sub AddDeductee(Optional ByVal sind As Integer = -1)

        If sind <> -1 Then

            If DGChallanC3.RowCount > 0 Then

                Try

                    ' A row whose Challanid is empty is skipped with no message.
                    If Len(Convert.ToString(DGChallanC3.Rows(sind).Cells("Challanid").Value)) > 0 Then

                        My.Settings.gCurrentOrgID = Convert.ToString(DGChallanC3.Rows(sind).Cells("Orgid").Value)
                        gCurrentChallan = ""
                        gCurrentChallan = Convert.ToString(DGChallanC3.Rows(sind).Cells("Challanid").Value)
                        ' The year is left as already set, so the branches below depend on
                        ' whatever year was chosen before this call.
                        gCurrentFinyear = gCurrentFinyear
                        ChallanSection = Convert.ToString(DGChallanC3.Rows(sind).Cells("SectionCode").Value)

                        ' The serial and selection are set on the target form before
                        ' AddDeducteeTransaction runs. In the 2026 case, that method then sets the
                        ' serial again from the selected row.
                        Select Case gCurrentFinyear

                            Case Is >= 2026

                                frmOtherSectionCalculation2026Revised.ChallanSerialRevised = Convert.ToString(DGChallanC3.Rows(sind).Cells("SerialNumber").Value)
                                frmOtherSectionCalculation2026Revised.sFSelDDR = sFSelDD

                            Case Is >= 2013

                                frmOtherSectionCalculation2013Revised.ChallanSerialRevised = Convert.ToString(DGChallanC3.Rows(sind).Cells("SerialNumber").Value)
                                frmOtherSectionCalculation2013Revised.sFSelDDR = sFSelDD
                            Case Else

                                frmOtherSectionCalculationRevised.sFSelDDR = sFSelDD

                        End Select

                        ' The flag is trimmed and upper-cased, so " d" also counts as "D" and
                        ' stops the entry form from opening.
                        If Trim(UCase(Convert.ToString(DGChallanC3.Rows(sind).Cells("Record Flag").Value))) <> "D" Then

                            AddDeducteeTransaction()

                        End If
                    End If

                Catch ex As Exception
                    getErrorMsg()
                    Clslogger.LogInfo(ex)
                End Try
            End If
        Else
            Try
                If DGChallanC3.CurrentRow Is Nothing Then Exit Sub

                If DGChallanC3.CurrentRow.Index <> -1 Then
                    If Len(Convert.ToString(DGChallanC3.CurrentRow.Cells("Challanid").Value)) > 0 Then

                        My.Settings.gCurrentOrgID = Convert.ToString(DGChallanC3.CurrentRow.Cells("Orgid").Value)
                        gCurrentChallan = ""
                        gCurrentChallan = Convert.ToString(DGChallanC3.CurrentRow.Cells("Challanid").Value)
                        gCurrentFinyear = gCurrentFinyear
                        ChallanSection = Convert.ToString(DGChallanC3.CurrentRow.Cells("SectionCode").Value)

                        ' This branch has no 2026 case, so a year of 2026 or later falls into the
                        ' >= 2013 case. The 2026 form then gets its serial only inside
                        ' AddDeducteeTransaction.
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                frmOtherSectionCalculation2013Revised.ChallanSerialRevised = Convert.ToString(DGChallanC3.CurrentRow.Cells("SerialNumber").Value)
                                frmOtherSectionCalculationRevised.sFSelDDR = sFSelDD
                            Case Else
                                frmOtherSectionCalculationRevised.sFSelDDR = sFSelDD
                        End Select
                        If Trim(UCase(Convert.ToString(DGChallanC3.CurrentRow.Cells("Record Flag").Value))) <> "D" Then
                            AddDeducteeTransaction()
                        End If

                    End If
                End If

            Catch ex As Exception
                getErrorMsg()
                Clslogger.LogInfo(ex)
            End Try
        End If


    End Sub

    Private Sub Lstvalue()
        ' This acts only in add-new mode and needs a selected item. Subitem 0 is the item text
        ' (Deducteeid), and subitems 1 and 2 are FirstName and Pan, matching the order
        ' AddLstViewData wrote them.
        If bAddNew = True Then
            sDDID = lstviewDeductee.Items(lstviewDeductee.SelectedItems(0).Index).SubItems.Item(0).Text


            lbPan.Text = lstviewDeductee.Items(lstviewDeductee.SelectedItems(0).Index).SubItems.Item(2).Text
            txtDeducteeName.Text = lstviewDeductee.Items(lstviewDeductee.SelectedItems(0).Index).SubItems.Item(1).Text
            lstviewDeductee.Visible = False
        End If
    End Sub
End Class

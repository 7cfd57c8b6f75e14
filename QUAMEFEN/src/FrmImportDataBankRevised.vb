' Lists deductees of the current organization from the master table, lets the user tick some, and
' copies the ticked ones into the revised deductee table for the current quarter. The list leaves
' out deductees that already have a revised record for this organization, quarter and financial
' year, unless that record is flagged 'U'. The Load event calls fillDeducteType, which queries the
' database, keeps the result in dt_Deductee and fills the grid. BtnGo filters that kept table
' without querying again. btnSave builds one INSERT per ticked row from the hidden DeducteeID in
' cell 6, runs them together, then reloads the list. Option Compare Text makes "=" string tests
' ignore case, so a form code of "24q" counts as "24Q".
Option Compare Text
Imports QuameFen.GlobalRevisedFunction
Imports DataAccessLayer
Imports DataAccessLayer.General

Public Class FrmImportDataBankRevised
    '-----------------------------'
    'IT IS REVISED TO IMPORT DATA'
    '-----------------------------'


    Dim dt As New DataTable
    ''' <summary>
    ''' After each load this holds the same table object as dt, and it is the only source the search
    ''' in BtnGo filters.
    ''' </summary>
    Dim dt_Deductee As New DataTable

    ''' <summary>
    ''' Resets the select-all box, both combos, the search text and the progress bar before closing,
    ''' so the controls start in that state if the form instance is shown again.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Try
            CbxDataBankAll.Checked = False
            CmbDeducteeTypeDataBank.SelectedIndex = 0
            CmbSearchDataBank.SelectedIndex = 0
            txtSearchDataBank.Text = ""
            pbr.Value = 0
            pbr.Minimum = 0
            pbr.Maximum = 0
            pbr.Visible = False
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Ticks or unticks every row now in the grid. After a search this is only the filtered rows,
    ''' so "select all" never reaches deductees hidden by the filter.
    ''' </summary>
    Private Sub CbxDataBankAll_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles CbxDataBankAll.ToggleStateChanged
        Dim iRow As Integer
        For iRow = 0 To LstDataBankDedType.RowCount - 1
            LstDataBankDedType.Rows(iRow).Cells(0).Value = CbxDataBankAll.Checked
        Next iRow
    End Sub


    Private Sub FrmImportDataBankRevised_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        pbr.Visible = False
        ' The grid is empty on first load, so the rows that fillDeducteType appends do not
        ' duplicate anything.
        fillDeducteType()

    End Sub
    ''' <summary>
    ''' Appends rows to the grid without clearing it first. Every caller clears the grid or starts
    ''' with an empty one, so a new caller must do the same.
    ''' </summary>
    Private Sub fillDeducteType()

        dt_Deductee = New DataTable

        Dim sSelectSql As String = String.Empty
        ' The form code chooses which deductee types are offered. "24Q" gives types 0 and 2, and
        ' any other code gives 0 and 1, so type 0 ("Both") shows for every form.
        If gCurrentFormCode = "24Q" Then
            sSelectSql = " Select d.DeducteeCode as [Deductee Code], d.FirstName as [Deductees Name],d.PAN as [Pan], "
            ' Turns the numeric type into text for display: 0 gives Both, 1 Others, 2 Employee,
            ' and any other value an empty string. The search on "Deductee Type" matches against
            ' this text.
            sSelectSql += "iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee Type], d.RecptType as [Recpt Type] ,d.DeducteeID"
            sSelectSql += " from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid  "
            sSelectSql += " Where org.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and org.ArchiveOrg = 0 "
            sSelectSql += " AND d.deducteeType in (0,2)  "
            ' The subquery pairs revised deductees with the revised organization row of the same
            ' quarter. A deductee drops out of the list once it has a revised record whose flag is
            ' anything but 'U'.
            sSelectSql += " AND d.DeducteeID NOT IN (Select DeducteeID From DeducteemasterRevised dmr inner join OrganizationMasterRevised omr ON omr.orgid=dmr.orgid  AND omr.Quarter=dmr.Quarter Where omr.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' AND omr.Quarter=" & gCurrentQuarter & " AND omr.FinYear=" & gCurrentFinyear & "  AND dmr.RecordFlag not in ('U'))"
            sSelectSql += " order by d.deducteecode "
        Else
            sSelectSql = " Select d.DeducteeCode as [Deductee Code], d.FirstName as [Deductees Name],d.PAN as [Pan], "
            sSelectSql += "iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee Type], d.RecptType as [Recpt Type] ,d.DeducteeID"
            sSelectSql += " from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid    "
            sSelectSql += " Where org.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' and org.ArchiveOrg = 0 "
            sSelectSql += " AND d.deducteeType in (0,1)"
            sSelectSql += " AND d.DeducteeID NOT IN (Select DeducteeID From DeducteemasterRevised dmr inner join OrganizationMasterRevised omr ON omr.orgid=dmr.orgid  AND omr.Quarter=dmr.Quarter Where omr.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' AND omr.Quarter=" & gCurrentQuarter & " AND omr.FinYear=" & gCurrentFinyear & " AND dmr.RecordFlag not in ('U'))"
            sSelectSql += " order by d.deducteecode "
        End If

        dt = ClsDLDataManager.getTable(sSelectSql, True, False)
        If dt.Rows.Count > 0 Then
            For intIndex As Integer = 0 To dt.Rows.Count - 1
                ' The column is made writable so the numeric receipt type can be replaced with the
                ' text that RecipientType returns for it.
                dt.Columns("Recpt Type").ReadOnly = False
                dt.Rows(intIndex)("Recpt Type") = DataAccessLayer.General.RecipientType(CInt(dt.Rows(intIndex)("Recpt Type")))
            Next
            ' Commits the rewritten receipt types so the table no longer marks those rows as
            ' modified.
            dt.AcceptChanges()
        End If

        dt_Deductee = dt

        ' Item order follows the SELECT: code, name, PAN, type text, receipt type, DeducteeID.
        ' Cell 0 is the tick box, and cell 6 holds the DeducteeID that btnSave relies on.
        For index As Integer = 0 To dt_Deductee.Rows.Count - 1

            Dim iresIndex As Integer = -1
            'Setting the RowCount of the DataGrid to Add a New Row
            With LstDataBankDedType
                ' Raising RowCount by one creates a blank row at the end, and the new row's index
                ' is RowCount minus one.
                .RowCount += 1
            End With
            'Storing the New Row number
            iresIndex = LstDataBankDedType.RowCount - 1
            LstDataBankDedType.Rows(iresIndex).Cells(0).Value = False
            LstDataBankDedType.Rows(iresIndex).Cells(1).Value = Convert.ToString(dt_Deductee.Rows(index).Item(0))
            LstDataBankDedType.Rows(iresIndex).Cells(2).Value = Convert.ToString(dt_Deductee.Rows(index).Item(1))
            LstDataBankDedType.Rows(iresIndex).Cells(3).Value = Convert.ToString(dt_Deductee.Rows(index).Item(2))
            LstDataBankDedType.Rows(iresIndex).Cells(4).Value = Convert.ToString(dt_Deductee.Rows(index).Item(3))
            LstDataBankDedType.Rows(iresIndex).Cells(5).Value = Convert.ToString(dt_Deductee.Rows(index).Item(4))
            LstDataBankDedType.Rows(iresIndex).Cells(6).Value = Convert.ToString(dt_Deductee.Rows(index).Item(5).ToString())
        Next
    End Sub

    ''' <summary>
    ''' Search field by combo index: 1 is name, 2 is PAN, 3 is deductee type text, and 0 reloads the
    ''' whole list from the database. A match is a substring test after trimming and lower-casing
    ''' both sides. For example, " SHA " matches "Ramesh Sharma". Empty search text gives a message,
    ''' and an empty combo does nothing.
    ''' </summary>
    Private Sub BtnGo_Click(sender As Object, e As EventArgs) Handles BtnGo.Click
        If CmbSearchDataBank.Text <> "" Then
            If txtSearchDataBank.Text <> "" Then
                ' The grid is cleared before any branch runs, so each search shows only its own
                ' matches and the reload under index 0 does not duplicate rows.
                LstDataBankDedType.Rows.Clear()
                If CmbSearchDataBank.SelectedIndex = 1 Then
                    For index As Integer = 0 To dt_Deductee.Rows.Count - 1
                        If CStr(dt_Deductee.Rows(index)(1)).Trim.ToLower.Contains(txtSearchDataBank.Text.Trim.ToLower) Then
                            Dim iresIndex As Integer = -1
                            'Setting the RowCount of the DataGrid to Add a New Row
                            With LstDataBankDedType
                                .RowCount += 1
                            End With
                            'Storing the New Row number
                            iresIndex = LstDataBankDedType.RowCount - 1
                            LstDataBankDedType.Rows(iresIndex).Cells(0).Value = False
                            LstDataBankDedType.Rows(iresIndex).Cells(1).Value = Convert.ToString(dt_Deductee.Rows(index).Item(0))
                            LstDataBankDedType.Rows(iresIndex).Cells(2).Value = Convert.ToString(dt_Deductee.Rows(index).Item(1))
                            LstDataBankDedType.Rows(iresIndex).Cells(3).Value = Convert.ToString(dt_Deductee.Rows(index).Item(2))
                            LstDataBankDedType.Rows(iresIndex).Cells(4).Value = Convert.ToString(dt_Deductee.Rows(index).Item(3))
                            LstDataBankDedType.Rows(iresIndex).Cells(5).Value = Convert.ToString(dt_Deductee.Rows(index).Item(4))
                            LstDataBankDedType.Rows(iresIndex).Cells(6).Value = Convert.ToString(dt_Deductee.Rows(index).Item(5))
                        End If
                    Next
                End If
                If CmbSearchDataBank.SelectedIndex = 2 Then
                    For index As Integer = 0 To dt_Deductee.Rows.Count - 1
                        If CStr(dt_Deductee.Rows(index)(2)).Trim.ToLower.Contains(txtSearchDataBank.Text.Trim.ToLower) Then
                            Dim iresIndex As Integer = -1
                            'Setting the RowCount of the DataGrid to Add a New Row
                            With LstDataBankDedType
                                .RowCount += 1
                            End With
                            'Storing the New Row number
                            iresIndex = LstDataBankDedType.RowCount - 1
                            LstDataBankDedType.Rows(iresIndex).Cells(0).Value = False
                            LstDataBankDedType.Rows(iresIndex).Cells(1).Value = Convert.ToString(dt_Deductee.Rows(index).Item(0))
                            LstDataBankDedType.Rows(iresIndex).Cells(2).Value = Convert.ToString(dt_Deductee.Rows(index).Item(1))
                            LstDataBankDedType.Rows(iresIndex).Cells(3).Value = Convert.ToString(dt_Deductee.Rows(index).Item(2))
                            LstDataBankDedType.Rows(iresIndex).Cells(4).Value = Convert.ToString(dt_Deductee.Rows(index).Item(3))
                            LstDataBankDedType.Rows(iresIndex).Cells(5).Value = Convert.ToString(dt_Deductee.Rows(index).Item(4))
                            LstDataBankDedType.Rows(iresIndex).Cells(6).Value = Convert.ToString(dt_Deductee.Rows(index).Item(5))
                        End If
                    Next
                End If
                If CmbSearchDataBank.SelectedIndex = 3 Then
                    For index As Integer = 0 To dt_Deductee.Rows.Count - 1
                        If CStr(dt_Deductee.Rows(index)(3)).Trim.ToLower.Contains(txtSearchDataBank.Text.Trim.ToLower) Then
                            Dim iresIndex As Integer = -1
                            'Setting the RowCount of the DataGrid to Add a New Row
                            With LstDataBankDedType
                                .RowCount += 1
                            End With
                            'Storing the New Row number
                            iresIndex = LstDataBankDedType.RowCount - 1
                            LstDataBankDedType.Rows(iresIndex).Cells(0).Value = False
                            LstDataBankDedType.Rows(iresIndex).Cells(1).Value = Convert.ToString(dt_Deductee.Rows(index).Item(0))
                            LstDataBankDedType.Rows(iresIndex).Cells(2).Value = Convert.ToString(dt_Deductee.Rows(index).Item(1))
                            LstDataBankDedType.Rows(iresIndex).Cells(3).Value = Convert.ToString(dt_Deductee.Rows(index).Item(2))
                            LstDataBankDedType.Rows(iresIndex).Cells(4).Value = Convert.ToString(dt_Deductee.Rows(index).Item(3))
                            LstDataBankDedType.Rows(iresIndex).Cells(5).Value = Convert.ToString(dt_Deductee.Rows(index).Item(4))
                            LstDataBankDedType.Rows(iresIndex).Cells(6).Value = Convert.ToString(dt_Deductee.Rows(index).Item(5))

                        End If
                    Next
                End If
                ' Index 0 still needs non-empty search text to get here, and it re-queries the
                ' database instead of reusing dt_Deductee.
                If CmbSearchDataBank.SelectedIndex = 0 Then
                    fillDeducteType()
                End If
            Else
                ShowMessage("No value has been entered to search", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Counts the ticked rows first so the progress bar maximum equals the number of statements to
    ''' be built. For example, 3 ticked rows out of 10 give a maximum of 3.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim arraySave As New ArrayList
        pbr.Value = 0
        pbr.Minimum = 0
        pbr.Maximum = 0
        pbr.Visible = False
        If LstDataBankDedType.RowCount > 0 Then
            Dim mNoofRows As Integer = 0
            For iRow As Integer = 0 To LstDataBankDedType.RowCount - 1
                ' Cell 0 holds a Boolean that fillDeducteType or the user sets, and only rows
                ' where it is True are imported.
                If LstDataBankDedType.Rows(iRow).Cells(0).Value = True Then
                    mNoofRows = mNoofRows + 1
                End If
            Next
            If mNoofRows > 0 Then
                pbr.Visible = True
                pbr.Maximum = mNoofRows
            End If
            For iRow As Integer = 0 To LstDataBankDedType.RowCount - 1

                If LstDataBankDedType.Rows(iRow).Cells(0).Value = True Then
                    ' The bar advances as each statement is built, not as it runs, so it reaches
                    ' its maximum before the database is touched.
                    pbr.Value += 1
                    Dim sSQL As String = String.Empty
                    ' INSERT ... SELECT copies the master row column for column. It sets
                    ' RecordFlag to 'O' and Quarter to the current quarter instead of copying
                    ' them.
                    sSQL = "Insert Into DeducteeMasterRevised (OrgID,DeducteeID,DeducteeCode,LastName,FirstName,MiddleName,"
                    sSQL += " FlatNo,Premises,Road,Area,State,PinCode,"
                    sSQL += " PAN,DateofJoining,RetirementDate,DateofBirth,"
                    sSQL += " Gender,FatherName,EmailId,Designation,Occupation,RecptType,"
                    sSQL += " CreatedBy,CreatedOn,LastUpdatedBy,LastUpdatedOn,RecState,DeducteeType,PanRefNumber,"
                    sSQL += " AutoNumber,RecordFlag,PanvalidFlag,PanCountUpdate,Quarter,"
                    sSQL += " DedAddress,DedContact,DedTIN,PermanentEstablishment,IsDeducteeResident ) "
                    sSQL += " Select OrgID,DeducteeID,DeducteeCode,LastName,FirstName,MiddleName,"
                    sSQL += " FlatNo,Premises,Road,Area,State,PinCode,"
                    sSQL += " PAN,DateofJoining,RetirementDate,DateofBirth,"
                    sSQL += " Gender,FatherName,EmailId,Designation,Occupation,RecptType,"
                    sSQL += " CreatedBy,CreatedOn,LastUpdatedBy,LastUpdatedOn,RecState,DeducteeType,PanRefNumber,"
                    sSQL += " AutoNumber,'O',PanvalidFlag,PanCountUpdate," & gCurrentQuarter & ","
                    sSQL += " DedAddress,DedContact,DedTIN,PermanentEstablishment,IsDeducteeResident "
                    ' The source row is found by the current organization and the DeducteeID taken
                    ' from hidden cell 6 of the grid row.
                    sSQL += " From DeducteeMaster Where OrgId='" & My.Settings.gCurrentOrgID.ToString & "' AND DeducteeID= '" & LstDataBankDedType.Rows(iRow).Cells(6).Value.ToString & "' "

                    arraySave.Add(sSQL)

                End If
            Next
            If arraySave.Count > 0 Then
                ' All statements go to executeTransaction in one list, and a single True or False
                ' result decides which message is shown.
                If ClsDLDataManager.executeTransaction(arraySave) = True Then
                    If LstDataBankDedType.RowCount > 0 Then
                        LstDataBankDedType.Rows.Clear()
                    End If
                    ShowMessage("Record saved successfully", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' Reloading drops the imported deductees from the list, because their new
                    ' revised rows carry flag 'O' and the NOT IN subquery now excludes them.
                    fillDeducteType()
                    pbr.Visible = False
                    pbr.Value = 0

                Else
                    ShowMessage("Record not import", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    pbr.Visible = False
                    pbr.Value = 0
                End If
            Else
                ' Reached when the grid has rows but none is ticked.
                ShowMessage("Kindly Select Employee", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

            End If
        Else
            ' Reached when the grid is empty, for example after a search with no matches.
            ShowMessage("No Record !!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
        ' If the select-all box was ticked, unticking it runs its toggle handler, which also
        ' clears the tick on every row left in the grid.
        CbxDataBankAll.Checked = False
    End Sub
End Class

' Marks deductees of the current organization as de-active for a year by inserting DeducteeActive
' rows, and makes them active again by deleting those rows, going by the messages each action
' shows. The grid lists DeducteeMaster rows with a trailing check column, and the command buttons
' act on whichever rows are checked. CmbActive picks the source query, and each rebuild stores its
' result in tblactiveDedutee, which btnGo then filters through a copied view. After every write
' the grid is rebuilt for the current CmbActive choice, which clears all check marks. Check state
' is always read from cell index 5, so the six-column shape of every query must stay fixed.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Public Class FrmActiveDeductee
    ''' <summary>
    ''' Unfiltered result of the last Fillgrid or ShowAll call; btnGo filters a copy of it, so this
    ''' table itself is never narrowed by a search.
    ''' </summary>
    Dim tblactiveDedutee As DataTable
    Dim tblExitActive As DataTable
    Dim tblfilterTransactn As DataTable
    Dim tblTransaction As DataTable
    ''' <summary>
    ''' Year read from settings on load; only the ShowAll flag update uses it, while the activate,
    ''' de-activate and PAN checks use gCurrentFinyear.
    ''' </summary>
    Dim finyear As Short
    Dim Diffyear As Short
    Dim StrShowAll As String
    Public Sub New()
        InitializeComponent()
        ' WS_EX_COMPOSITED makes Windows paint the form and all its child controls in one
        ' double-buffered pass, which reduces flicker when the grid is rebuilt.
        Dim exstyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exstyle = exstyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exstyle)
        chkShow.ForeColor = Color.Red
        ' Cancelling this menu keeps users from opening the command bar's customize dialog.
        AddHandler RadCommandBar1.CustomizeContextMenu.DropDownOpening, AddressOf CustomizeContextMenu_DropDownOpening
    End Sub
    Private Sub CustomizeContextMenu_DropDownOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        'Cancel the opening of the Customize Dialog.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Setting CmbActive.SelectedIndex below raises SelectedIndexChanged, which builds the grid;
    ''' the header text is set afterwards so it matches the selected option.
    ''' </summary>
    Private Sub FrmActiveDeductee_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)

        finyear = My.Settings.GFiancialYear
        tblTransaction = ClsDLDataManager.getTable("select * from DeducteeTransactions2013 where Orgid='" & My.Settings.gCurrentOrgID.ToString() + "' and Finyear =" & CStr(finyear) & " ", True, False)
        CmbActive.SelectedIndex = 0
        cmbsearch.SelectedIndex = 0
        DgActDeductee.Columns(5).HeaderText = CmbActive.Text
    End Sub
    ''' <summary>
    ''' Lists every deductee of the organization whatever its DeducteeActive state, with the current
    ''' year as a literal in the last column. The sixth column (index 5) is then swapped for a
    ''' checkbox column.
    ''' </summary>
    Private Sub Fillgrid()
        Dim sDeductee As String
        sDeductee = String.Empty
        sDeductee = ""
        DgActDeductee.Columns.Clear()
        DgActDeductee.DataSource = Nothing
        tblactiveDedutee = ClsDLDataManager.getTable(String.Format("select D.orgid,d.deducteeid,d.DeducteeCode,(d.FirstName+isnull(d.middleName,''))+isnull(d.Lastname,'') as [Name], d.Pan, " & gCurrentFinyear & " As [Selected Year] from DeducteeMaster d where D.orgid='{0}' order by DeducteeCode", My.Settings.gCurrentOrgID), True, False)
        DgActDeductee.DataSource = tblactiveDedutee
        'Active Deductee
        Dim chkColumn As New Telerik.WinControls.UI.GridViewCheckBoxColumn
        chkColumn.HeaderText = CmbActive.Text
        chkColumn.AllowFiltering = False
        ' Replacing the last data column makes index 5 the check column that every button reads.
        DgActDeductee.Columns(DgActDeductee.ColumnCount - 1) = CType(chkColumn, Telerik.WinControls.UI.GridViewDataColumn)
        DgActDeductee.Columns(0).IsVisible = False
        DgActDeductee.Columns(1).IsVisible = False
        DgActDeductee.Columns(2).Width = 40
        ' Stops at Count - 2 so every column except the check column is read-only and
        ' unfilterable.
        For i As Integer = 0 To DgActDeductee.Columns.Count - 2
            DgActDeductee.Columns(i).AllowFiltering = False
            DgActDeductee.Columns(i).ReadOnly = True
        Next
    End Sub


    ''' <summary>
    ''' Re-activates checked deductees by deleting their DeducteeActive row for gCurrentFinyear.
    ''' </summary>
    Private Sub CommandBarButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton1.Click
        Dim blnValue As Boolean = False
        For vCntrow As Integer = 0 To DgActDeductee.Rows.Count - 1
            ' An unset cell holds Nothing, and comparing that to True gives False, so only ticked
            ' rows count.
            If DgActDeductee.Rows(vCntrow).Cells(5).Value = True Then
                blnValue = True
            End If
        Next
        If blnValue = False Then
            ShowMessage("Please select deductee using check box.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        For i As Integer = 0 To DgActDeductee.Rows.Count - 1
            tblExitActive = Nothing
            Select Case DgActDeductee.Rows(i).Cells(5).Value
                Case True
                    ' CheckPANExists shows its own message when it finds the PAN; that row is then
                    ' skipped and left de-active.
                    If Not CheckPANExists(DgActDeductee.Rows(i).Cells("PAN").Value) Then
                        ClsDLDataManager.executequery(String.Format("delete from DeducteeActive where orgid='{0}' and DeduteeId='{1}' and ActiveYear={2}", My.Settings.gCurrentOrgID, DgActDeductee.Rows(i).Cells("deducteeid").Value, gCurrentFinyear), True)
                    End If
            End Select
        Next
        ' Rebuilds the grid for the current view, which also drops any search filter and all check
        ' marks.
        If CmbActive.SelectedIndex >= 0 Then
            If CmbActive.SelectedIndex = 0 Then
                Fillgrid()
            ElseIf CmbActive.SelectedIndex = 1 Then
                ShowAll(False)
            ElseIf CmbActive.SelectedIndex = 2 Then
                ShowAll(True)
            End If
        End If
        ' Years at or past the threshold are called Tax Year in the message, and earlier ones
        ' Financial Year.
        If gCurrentFinyear >= 2026 Then
            ShowMessage("Records updated" & vbCrLf & "Selected deductees are now Active for Current Tax Year.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ShowMessage("Records updated" & vbCrLf & "Selected deductees are now Active for Current Financial Year.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' De-activates checked deductees for gCurrentFinyear, inserting a row only when none exists,
    ''' so repeated clicks create no duplicates.
    ''' </summary>
    Private Sub CommandBarButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton3.Click
        Dim blnValue As Boolean = False
        For vCntrow As Integer = 0 To DgActDeductee.Rows.Count - 1
            If DgActDeductee.Rows(vCntrow).Cells(5).Value = True Then
                blnValue = True
            End If
        Next
        If blnValue = False Then
            ShowMessage("Please select deductee using check box.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        For i As Integer = 0 To DgActDeductee.Rows.Count - 1
            tblExitActive = Nothing
            Select Case DgActDeductee.Rows(i).Cells(5).Value
                Case True
                    tblExitActive = ClsDLDataManager.getTable("SELECT * FROM DeducteeActive WHERE OrgId='" & My.Settings.gCurrentOrgID & "' AND DeduteeId='" & DgActDeductee.Rows(i).Cells("deducteeid").Value & "' AND ActiveYear=" & gCurrentFinyear & "", True, False)
                    If tblExitActive.Rows.Count = 0 Then
                        ' The new row's ShowAll flag starts at 0; chkShow later rewrites it for
                        ' the whole year.
                        ClsDLDataManager.executequery(String.Format("insert into DeducteeActive(orgid,DeduteeId,DecteeCode,ActiveYear,ShowAll) values ('{0}','{1}','{2}','{3}',{4})", My.Settings.gCurrentOrgID, DgActDeductee.Rows(i).Cells("deducteeid").Value, DgActDeductee.Rows(i).Cells("deducteecode").Value, gCurrentFinyear, 0), True)
                    End If
            End Select
        Next
        If CmbActive.SelectedIndex >= 0 Then
            If CmbActive.SelectedIndex = 0 Then
                Fillgrid()
            ElseIf CmbActive.SelectedIndex = 1 Then
                ShowAll(False)
            ElseIf CmbActive.SelectedIndex = 2 Then
                ShowAll(True)
            End If
        End If
        If gCurrentFinyear >= 2026 Then
            ShowMessage("Records updated" & vbCrLf & "Selected deductees are now De-active for Current Tax Year.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ShowMessage("Records updated" & vbCrLf & "Selected deductees are now De-active for Current Financial Year.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    Sub oldCodeCommandBarButton1_Click()
        Dim blnValue As Boolean = False

        For i As Integer = 0 To DgActDeductee.Rows.Count - 1
            tblExitActive = Nothing
            Select Case DgActDeductee.Rows(i).Cells(5).Value
                Case True
                    tblExitActive = ClsDLDataManager.getTable("SELECT * FROM DeducteeActive WHERE OrgId='" & My.Settings.gCurrentOrgID & "' AND DeduteeId='" & DgActDeductee.Rows(i).Cells("deducteeid").Value & "' AND ActiveYear=" & finyear & "", True, False)
                    If tblExitActive.Rows.Count = 0 Then
                        ClsDLDataManager.executequery(String.Format("insert into DeducteeActive(orgid,DeduteeId,DecteeCode,ActiveYear,ShowAll) values ('{0}','{1}','{2}','{3}',{4})", My.Settings.gCurrentOrgID, DgActDeductee.Rows(i).Cells("deducteeid").Value, DgActDeductee.Rows(i).Cells("deducteecode").Value, finyear, 0), True)
                    End If
                Case False
                    tblExitActive = ClsDLDataManager.getTable("SELECT * FROM DeducteeActive WHERE OrgId='" & My.Settings.gCurrentOrgID & "' AND DeduteeId='" & DgActDeductee.Rows(i).Cells("deducteeid").Value & "' AND ActiveYear=" & finyear & "", True, False)
                    If tblExitActive.Rows.Count > 0 Then
                        ClsDLDataManager.executequery(String.Format("delete from DeducteeActive where orgid='{0}' and DeduteeId='{1}' and ActiveYear={2}", My.Settings.gCurrentOrgID, DgActDeductee.Rows(i).Cells("deducteeid").Value, finyear), True)
                    End If
            End Select
        Next
        Fillgrid()
        CmbActive.SelectedIndex = 0
        ShowMessage("Records updated" & vbCrLf & " Kindly use treat them as master check box for using them as master record", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
    End Sub
    ''' <summary>
    ''' Closes this form and hosts the default FrmEditDeductee instance inside FrmRegular's main
    ''' panel.
    ''' </summary>
    Sub CommandBarButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton2.Click
        Me.Close()
        FrmRegular.ClosePrvForms("")
        ' A form must stop being top-level before it can be added to another control's Controls
        ' collection, or WinForms throws.
        FrmEditDeductee.TopLevel = False
        FrmRegular.PnlMain.Controls.Add(FrmEditDeductee)
        FrmEditDeductee.Dock = DockStyle.Fill
        FrmEditDeductee.BringToFront()

        FrmEditDeductee.Show()

    End Sub

    ''' <summary>
    ''' Copies the header checkbox state into every row's check cell. When btnGo sets RadCheckBox1
    ''' to False, this handler also clears all rows.
    ''' </summary>
    Private Sub RadCheckBox1_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles RadCheckBox1.ToggleStateChanged
        For i As Integer = 0 To DgActDeductee.Rows.Count - 1
            DgActDeductee.Rows(i).Cells(5).Value = False
        Next
        For i As Integer = 0 To DgActDeductee.Rows.Count - 1
            DgActDeductee.Rows(i).Cells(5).Value = RadCheckBox1.Checked
        Next
    End Sub
    ''' <summary>
    ''' True lists only deductees that have a DeducteeActive row for gCurrentFinyear. False lists
    ''' those without one, and only when the organization is not archived.
    ''' </summary>
    Private Sub ShowAll(ByVal CheckedValue As Boolean)
        Dim sDeductee As String
        sDeductee = String.Empty
        sDeductee = ""
        DgActDeductee.Columns.Clear()
        DgActDeductee.DataSource = Nothing
        If CheckedValue = True Then
            ' The filter on DA.ActiveYear in the WHERE clause drops rows with no DeducteeActive
            ' match, so only deductees with a row for that year come back. The year itself fills
            ' the last column.
            tblactiveDedutee = ClsDLDataManager.getTable(String.Format("select D.orgid,d.deducteeid,d.DeducteeCode,(d.FirstName+isnull(d.middleName,''))+isnull(d.Lastname,'') as [Name], d.Pan, Da.activeyear As [Selected Year] from DeducteeMaster d Left join DeducteeActive DA on D.orgid=Da.orgid and d.deducteeid=DA.DeduteeId where D.orgid='{0}' and DA.ActiveYear=" & gCurrentFinyear & " order by Da.activeyear DESC, DeducteeCode", My.Settings.gCurrentOrgID), True, False)
        Else
            ' Excludes any deductee that has a DeducteeActive row for the year. The literal
            ' 'False' only keeps the column count at six so that index 5 can become the check
            ' column.
            tblactiveDedutee = ClsDLDataManager.getTable("Select D.orgid,d.deducteeid,d.DeducteeCode,(d.FirstName+isnull(d.middleName,''))+isnull(d.Lastname,'') as [Name], d.Pan, 'False' As [Selected Year] from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid  where org.orgid = '" & My.Settings.gCurrentOrgID & "' and org.ArchiveOrg = 0 and d.deducteeid not in(select distinct DeduteeId from Deducteeactive where orgid=D.orgid and deducteeid=d.deducteeid and activeyear=" & gCurrentFinyear & ") order by d.deducteecode", True, False)
        End If
        DgActDeductee.DataSource = tblactiveDedutee
        ''Active Deductee
        Dim chkColumn As New Telerik.WinControls.UI.GridViewCheckBoxColumn
        chkColumn.HeaderText = CmbActive.Text
        chkColumn.AllowFiltering = False
        DgActDeductee.Columns(DgActDeductee.ColumnCount - 1) = CType(chkColumn, Telerik.WinControls.UI.GridViewDataColumn)
        DgActDeductee.Columns(0).IsVisible = False
        DgActDeductee.Columns(1).IsVisible = False
        DgActDeductee.Columns(2).Width = 40
        For i As Integer = 0 To DgActDeductee.Columns.Count - 2
            DgActDeductee.Columns(i).AllowFiltering = False
            DgActDeductee.Columns(i).ReadOnly = True
        Next
    End Sub
    ''' <summary>
    ''' When the search box is empty the grid is built twice: once here and once in btnGo. With text
    ''' present, btnGo re-applies the filter to the newly built table.
    ''' </summary>
    Private Sub CmbActive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbActive.SelectedIndexChanged
        If CmbActive.SelectedIndex >= 0 Then
            If CmbActive.SelectedIndex = 0 Then
                Fillgrid()
            ElseIf CmbActive.SelectedIndex = 1 Then
                ShowAll(False)
            ElseIf CmbActive.SelectedIndex = 2 Then
                ShowAll(True)
            End If
        End If
        ' Reapplies the current search text to the view just loaded.
        btnGo_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Filters the current view by the search text and clears every check mark, including the
    ''' header box.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        RadCheckBox1.Checked = False
        Dim sFilter As String = ""
        ' An empty search rebuilds the unfiltered view instead of filtering.
        If txtsearch.Text.Trim = "" Then
            If CmbActive.SelectedIndex >= 0 Then
                If CmbActive.SelectedIndex = 0 Then
                    Fillgrid()
                ElseIf CmbActive.SelectedIndex = 1 Then
                    ShowAll(False)
                ElseIf CmbActive.SelectedIndex = 2 Then
                    ShowAll(True)
                End If
            End If
            Exit Sub
        End If
        If cmbsearch.SelectedIndex = 0 Then
            ' Val keeps only a leading number, so "12AB" gives DeducteeCode IN(12), while a plain
            ' name gives IN(0). Name and PAN are matched as substrings in the same filter.
            sFilter = "DeducteeCode IN(" & Val(ReplaceSpecialCharacter(txtsearch.Text)) & ") OR Name like '%" & ReplaceSpecialCharacter(txtsearch.Text) & "%' OR Pan like '%" & ReplaceSpecialCharacter(txtsearch.Text).Trim & "%'"
        ElseIf cmbsearch.SelectedIndex = 1 Then
            If txtsearch.Text = "" Then
                ShowMessage("Please enter Deductee code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                txtsearch.Focus()
                Exit Sub
            Else
                sFilter = "DeducteeCode=" & Val(ReplaceSpecialCharacter(txtsearch.Text))
            End If
        ElseIf cmbsearch.SelectedIndex = 2 Then
            If txtsearch.Text = "" Then
                ShowMessage("Please enter Deductee Name", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                txtsearch.Focus()
                Exit Sub
            Else
                sFilter = "Name like '%" & ReplaceSpecialCharacter(txtsearch.Text) & "%'"
            End If
        ElseIf cmbsearch.SelectedIndex = 3 Then
            If txtsearch.Text = "" Then
                ShowMessage("Please enter Deductee Pan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                txtsearch.Focus()
                Exit Sub
            Else
                sFilter = "Pan='" & ReplaceSpecialCharacter(txtsearch.Text).Trim & "'"
            End If
        End If
        Dim tmp2 As DataTable
        ' Filtering a copy leaves tblactiveDedutee unchanged. The grid is then bound to a DataView
        ' rather than a DataTable, which CommandBarButton4 must allow for.
        tmp2 = tblactiveDedutee.DefaultView.ToTable
        If sFilter <> "" Then tmp2.DefaultView.RowFilter = sFilter
        DgActDeductee.DataSource = tmp2.DefaultView
        ''Set default Value 
        For i As Integer = 0 To DgActDeductee.Rows.Count - 1
            ' Newly bound rows start with no check value, so each one is set to False here.
            DgActDeductee.Rows(i).Cells(5).Value = False
        Next
    End Sub


    ''' <summary>
    ''' Writes straight to the database on every toggle, setting ShowAll to 1 or 0 for all
    ''' DeducteeActive rows of the organization in the settings year.
    ''' </summary>
    Private Sub chkShow_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkShow.ToggleStateChanged
        If chkShow.Checked = True Then
            ClsDLDataManager.executequery("Update DeducteeActive set ShowAll=1 where orgid='" + My.Settings.gCurrentOrgID.ToString() + "' and ActiveYear=" & CStr(finyear) + "", True)
        Else
            ClsDLDataManager.executequery("Update DeducteeActive set ShowAll=0 where orgid='" + My.Settings.gCurrentOrgID.ToString() + "' and ActiveYear=" & CStr(finyear) + "", True)
        End If
    End Sub

    ''' <summary>
    ''' Collects the checked rows into a table with the grid's schema and passes it to the merge
    ''' dialog.
    ''' </summary>
    Private Sub CommandBarButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton4.Click
        Dim dtctl As New DataTable
        Try
            ' This cast works when btnGo has bound a DataView. After Fillgrid or ShowAll the
            ' source is a DataTable, so the cast throws and the Catch branch runs instead.
            dtctl = CType(DgActDeductee.DataSource, DataView).Table.Copy
            dtctl.Clear()
            For vCntrow As Integer = 0 To DgActDeductee.Rows.Count - 1
                If (DgActDeductee.Rows(vCntrow).Cells(5).Value Is Nothing = False) Then
                    If CBool(DgActDeductee.Rows(vCntrow).Cells(5).Value) Then
                        Dim rowView As DataRowView = CType(DgActDeductee.Rows(vCntrow).DataBoundItem, DataRowView)
                        dtctl.ImportRow(rowView.Row)
                    End If
                End If
            Next

        Catch ex As Exception
            dtctl = CType(DgActDeductee.DataSource, DataTable).Copy
            dtctl.Clear()
            For vCntrow As Integer = 0 To DgActDeductee.Rows.Count - 1
                If (DgActDeductee.Rows(vCntrow).Cells(5).Value Is Nothing = False) Then
                    If CBool(DgActDeductee.Rows(vCntrow).Cells(5).Value) Then
                        ' Picks the table row by the grid row's position, so grid row 3 imports
                        ' table row 3.
                        dtctl.ImportRow(CType(DgActDeductee.DataSource, DataTable).Rows(vCntrow))
                    End If
                End If
            Next
        End Try



        ' At least two checked rows are needed; only the count is checked here.
        If dtctl.Rows.Count <= 1 Then
            ShowMessage("Please select more than single deductee with same PAN, to merge deductees.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        ' The dialog reads the rows from its tblDedutee field; dtctl is disposed once the modal
        ' dialog returns.
        FrmMergeDeductee.tblDedutee = dtctl
        FrmMergeDeductee.ShowDialog()
        dtctl.Dispose()
    End Sub

    ''' <summary>
    ''' Changes the PAN of exactly one checked deductee, prompting again until the new value is
    ''' unused or the input is blank.
    ''' </summary>
    Private Sub CommandBarButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton5.Click
        Dim blnValue As Boolean = False
        Dim decCounter As Integer = 0
        Dim dGridrowcount As String = ""
        For vCntrow As Integer = 0 To DgActDeductee.Rows.Count - 1
            If DgActDeductee.Rows(vCntrow).Cells(5).Value = True Then
                blnValue = True
                ' Holds the checked row's deducteeid, which the UPDATE below targets.
                dGridrowcount = DgActDeductee.Rows(vCntrow).Cells("deducteeid").Value
                decCounter += 1
            End If
        Next
        If blnValue = False Then
            ShowMessage("Please select deductee using check box.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        If decCounter > 1 Then
            ShowMessage("No multiple PAN Change option allowed. Please select only one Deductee.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Dim strPanNumber As String
        ' The integer 1 converts to True, so the loop ends only through one of the Exit While
        ' statements.
        While (1)
            strPanNumber = InputBox("Please input unique PAN number.", "Please Input value")
            ' InputBox returns an empty string on Cancel, so cancelling or entering blank ends the
            ' prompt without changes.
            If strPanNumber.Trim = "" Then
                Exit While
            End If
            ' A PAN that is already taken shows the match list and prompts again.
            If CheckPANExists(strPanNumber.Trim) Then Continue While
            ' Apostrophes are doubled so the value stays inside its SQL string literal.
            ClsDLDataManager.executequery("UPDATE DeducteeMaster SET PAN='" & Replace(strPanNumber.Trim, "'", "''") & "' WHERE DeducteeID='" & dGridrowcount & "'", True)
            If CmbActive.SelectedIndex >= 0 Then
                If CmbActive.SelectedIndex = 0 Then
                    Fillgrid()
                ElseIf CmbActive.SelectedIndex = 1 Then
                    ShowAll(False)
                ElseIf CmbActive.SelectedIndex = 2 Then
                    ShowAll(True)
                End If
            End If
            ShowMessage("PAN Update successfully. Now you are allowed to Active this Deductee.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Exit While
        End While
    End Sub

    ''' <summary>
    ''' Returns True, after showing every matching name and PAN, when another DeducteeMaster row of
    ''' the organization already has this PAN. The value PANNOTAVBL never counts as taken.
    ''' GetDeActiveUserQuery appends a further condition for the organization and gCurrentFinyear.
    ''' </summary>
    Function CheckPANExists(ByVal NewPAN As String) As Boolean
        Dim dtdeductee As DataTable
        ' DISTINCT keeps the message to one line per name and PAN pair.
        dtdeductee = ClsDLDataManager.getTable("SELECT DISTINCT FirstName, PAN FROM DeducteeMaster WHERE OrgId='" & My.Settings.gCurrentOrgID & "' AND PAN='" & Replace(NewPAN, "'", "''") & "' AND PAN<>'PANNOTAVBL'" & GetDeActiveUserQuery(My.Settings.gCurrentOrgID, gCurrentFinyear), True, False)
        If dtdeductee.Rows.Count > 0 Then
            Dim strValue As String = ""
            For Each dr As DataRow In dtdeductee.Rows
                strValue += "Name : " & dr("FirstName") & " with PAN : " & dr("PAN") & Environment.NewLine
            Next
            ShowMessage("PAN already exists with following details." & Environment.NewLine & strValue.Trim(), MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Suppresses the context menu on row header cells only; other cells keep their menus.
    ''' </summary>
    Private Sub DgActDeductee_ContextMenuOpening(ByVal sender As Object, ByVal e As ContextMenuOpeningEventArgs) Handles DgActDeductee.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub
End Class

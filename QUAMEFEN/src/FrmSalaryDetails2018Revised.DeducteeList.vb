' Lets a user search for deductees, pick one to load their revised salary record into the form,
' delete that record, and reset the form afterwards. Typing in txtName fills lstviewDeductee
' through AddLstViewData. A click or key press in the list runs Lstvalue, which stores the chosen
' id in My.Settings.G_DeducteeID and loads that deductee's data. ObjSalaryRevised, the six
' DataTables and empid are shared by these methods. After a delete, ClearTextField empties the
' text fields and the grids. Grid events give each new row a GUID key and block rows whose key
' cells are still empty.
Option Compare Text
Option Strict Off
Option Explicit On
Imports GenricClass
Imports Telerik.WinControls.UI
Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm

    Dim empid As String = My.Settings.G_DeducteeID
    Dim Orgid As String = My.Settings.gCurrentOrgID
    Dim finy As Integer = modCommon.gCurrentFinyear
    ''' <summary>
    ''' Built once, when the form is created, from the deductee id and financial year held in
    ''' settings at that moment; Lstvalue only replaces its Salaryid, and btnDelete uses that
    ''' Salaryid as the key for every delete.
    ''' </summary>
    Dim ObjSalaryRevised As DataAccessLayer.ClsDLSalaryDetails = New DataAccessLayer.ClsDLSalaryDetails(empid, finy, True)
    Dim fetchingdata As Boolean = True
    Dim pauseUpdate As Boolean = False
    Dim ConMenu As New ContextMenu()
    Dim CmbLoadType As Boolean = False
    ''' <summary>
    ''' When False, txtName_TextChanged disables the name box and runs no search; when True,
    ''' Lstvalue looks up the chosen deductee's revised salaryid and copies it into
    ''' ObjSalaryRevised.
    ''' </summary>
    Public bAddNewRevised As Boolean = False
    ''' <summary>
    ''' Holds the last deductee search query; AddLstViewData resets it before rebuilding it.
    ''' </summary>
    Dim strNum As String = ""
    ''' <summary>
    ''' These six tables back the detail grids; ClearTextField empties all six, while Lstvalue
    ''' empties only the first three.
    ''' </summary>
    Dim Dt80C As New DataTable
    Dim DtOtherSalary As New DataTable
    Dim DTAllow As New DataTable
    Dim DtLand As New DataTable
    Dim DtLender As New DataTable
    Dim DTSuperAnn As New DataTable
    Dim StopshowingTooltip As Boolean = True
    ''' <summary>
    ''' Also clears the stored deductee id and saves settings, so the cleared deductee is not kept
    ''' as the current one. Numeric fields are reset to "0", but TxtFld9I is set to an empty string.
    ''' </summary>
    Private Sub ClearTextField()
        empid = ""
        My.Settings.G_DeducteeID = ""
        My.Settings.Save()

        TxtFld1a.Text = "0"
        TxtFld1b.Text = "0"
        TxtFld1c.Text = "0"
        TxtFld2.Text = "0"
        TxtFld4b.Text = "0"
        TxtFld4c.Text = "0"

        TxtFld6.Text = "0"
        TxtFld7.Text = "0"

        TxtFld8.Text = "0"
        TxtFld10.Text = "0"
        TxtFld11.Text = "0"
        TxtFld12.Text = "0"
        TxtSurcharge.Text = "0"
        TxtEcess.Text = "0"
        TxtSHEC.Text = "0"
        TxtFld13III.Text = "0"
        TxtFld15.Text = "0"

        TxtFld16.Text = "0"

        TxtFld16.Text = "0"
        TxtFld17.Text = "0"
        txtFld16Edit.Text = "0"
        txtHPIncome.Text = "0"
        txtOtherSource1922B.Text = "0"
        TxtFld337A.Text = "0"
        ' Rows are cleared and then each grid is unbound, so the grids show nothing even if a
        ' table is later filled again.
        If Dt80C.Rows.Count > 0 Then Dt80C.Rows.Clear()
        If DtOtherSalary.Rows.Count > 0 Then DtOtherSalary.Rows.Clear()
        If DTAllow.Rows.Count > 0 Then DTAllow.Rows.Clear()
        If DtLand.Rows.Count > 0 Then DtLand.Rows.Clear()
        If DtLender.Rows.Count > 0 Then DtLender.Rows.Clear()
        If DTSuperAnn.Rows.Count > 0 Then DTSuperAnn.Rows.Clear()

        DgvChapterVIA80C.DataSource = Nothing
        DgvChapterVIAOthers.DataSource = Nothing
        DGVAllowances.DataSource = Nothing

        DgvLandLord.DataSource = Nothing
        DgvLender.DataSource = Nothing
        DgvSuperannuation.DataSource = Nothing

        TxtFld9I.Text = ""
        TxtFld9II.Text = "0"
        TxtFld10.Text = "0"
        TxtRebate.Text = "0"
        txtTaxSal.Text = "0"
        txtWholeTax.Text = "0"
        txtTaxDed.Text = "0"
        txtAftRebate.Text = "0"
    End Sub
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' Runs only when a name is shown. Every statement is keyed by ObjSalaryRevised.Salaryid,
        ' with single quotes doubled so that a key such as O'Neil is sent as O''Neil inside the
        ' SQL literal.
        If txtName.Text.Trim <> "" Then
            Dim salaryKey As String = Replace(ObjSalaryRevised.Salaryid, "'", "''")
            Dim strQ As New ArrayList()
            ' The six revised tables lose their rows outright, while the two non-revised tables
            ' only get RecordFlag set to 'D'. All eight statements go to executeTransaction as one
            ' list.
            strQ.Add("Delete from  EmployeesalaryDetailsRevised where salaryid='" & salaryKey & "'")
            strQ.Add("Delete from  EmployeeChapVIADetailsRevised where salaryid='" & salaryKey & "'")
            strQ.Add("Delete from  EmployeeAllowancesRevised where salaryid='" & salaryKey & "'")
            strQ.Add("Delete from  EmployeeSuperAnnuationAdditionalRevised where salaryid='" & salaryKey & "'")
            strQ.Add("Delete from  EmployeeHousePropertyLenderPANRevised where salaryid='" & salaryKey & "'")
            strQ.Add("Delete from  EmployeeHRAWithLandLordPANRevised where salaryid='" & salaryKey & "'")
            strQ.Add("Update EmployeesalaryDetails set RecordFlag='D' where salaryid='" & salaryKey & "'")
            strQ.Add("Update EmployeeChapVIADetails set RecordFlag='D' where salaryid='" & salaryKey & "'")
            ' If executeTransaction returns False, no message is shown and the form is not
            ' cleared.
            If DataAccessLayer.ClsDLDataManager.executeTransaction(strQ) Then
                ShowMessage("Record Delete Successfully ... ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                ShowDeductee.fillgrid()
                ClearTextField()

            End If
        End If
    End Sub
    ''' <summary>
    ''' Needs a selected list item; with no selection nothing happens, including on the key press
    ''' and mouse click events that call it.
    ''' </summary>
    Private Sub Lstvalue()
        If lstviewDeductee.SelectedItems.Count > 0 Then
            If Dt80C.Rows.Count > 0 Then Dt80C.Rows.Clear()
            If DtOtherSalary.Rows.Count > 0 Then DtOtherSalary.Rows.Clear()
            If DTAllow.Rows.Count > 0 Then DTAllow.Rows.Clear()

            DgvChapterVIA80C.DataSource = Nothing
            DgvChapterVIAOthers.DataSource = Nothing
            DGVAllowances.DataSource = Nothing
            ' Any exception while loading is shown and the remaining steps are skipped, so the
            ' regime and button are not set from the previous deductee's record.
            Try
                ' The item text in column 0 is the Deducteeid that AddLstViewData placed there;
                ' the column has zero width, so it is hidden from view.
                empid = lstviewDeductee.Items(lstviewDeductee.SelectedItems(0).Index).SubItems(0).Text
                My.Settings.G_DeducteeID = empid
                My.Settings.Save()
                GetDeducteeData(empid)
                FillSalaryTextBox(empid)

            Catch ex As Exception
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End Try
            ' In add mode, builds a separate ClsDLSalaryDetails for this deductee and copies its
            ' Salaryid only when it is longer than one character, so an empty or one-character id
            ' leaves the current one in place.
            If bAddNewRevised Then
                Dim obj As DataAccessLayer.ClsDLSalaryDetails = New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, True)
                If obj.Salaryid.Length > 1 Then
                    ObjSalaryRevised.Salaryid = obj.Salaryid.ToString
                End If
            End If
            ' A zero fld1a counts as no saved salary. The regime combo then defaults to index 1
            ' from finyear 2023 on, and to index 0 before that.
            If ObjSalaryRevised.fld1a = 0 Then

                If gCurrentFinyear >= 2023 Then
                    CmbIsNewResimeYesNo.SelectedIndex = 1
                Else
                    CmbIsNewResimeYesNo.SelectedIndex = 0
                End If
            Else
                ChkStandarddeduction.Checked = ObjSalaryRevised.IsStandardDeduction
                ' The two combos map regime115BAC in opposite ways by year. With regime115BAC
                ' True, finyear 2024 gives YesNo=1 and NoYes=0, while finyear 2021 gives YesNo=0
                ' and NoYes=1. Before 2020 the combos are left as they are.
                If gCurrentFinyear >= 2023 Then
                    CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC, 1, 0)
                    CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC, 0, 1)
                ElseIf gCurrentFinyear >= 2020 And gCurrentFinyear <= 2022 Then
                    CmbIsNewResimeYesNo.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC, 0, 1)
                    CmbIsNewResimeNoYes.SelectedIndex = IIf(ObjSalaryRevised.regime115BAC, 1, 0)
                End If
            End If
            Orgid = My.Settings.gCurrentOrgID
            lstviewDeductee.Visible = False
            ' The same zero test on fld1a picks the button caption, so a record with no saved
            ' salary is offered as a new save.
            If ObjSalaryRevised.fld1a = 0 Then
                Button1.Text = "Save"
            Else
                Button1.Text = "Update"
            End If

        End If

    End Sub
    ''' <summary>
    ''' Fills lstviewDeductee from DeducteeMasterRevised for the current organisation, skipping
    ''' DeducteeType 1 and sorting by FirstName. An empty name lists every deductee; otherwise
    ''' FirstName or PAN must start with the typed text, so "AB" matches both "ABHAY" and a PAN such
    ''' as "ABCDE1234F".
    ''' </summary>
    Private Sub AddLstViewData()
        Dim strName As String = ""
        strName = QReplace(txtName.Text)
        Dim strChk As String = ""
        Dim ctr As Integer = 0
        strNum = ""

        If Trim(txtName.Text) = "" Then
            strChk = "where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeType<>1 order by FirstName"

        Else
            strChk = "where Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' and (FirstName LIKE '" & strName & "%' OR PAN LIKE '" & strName & "%')  AND DeducteeType<>1 order by FirstName"

        End If
        strNum = "Select DISTINCT Deducteeid,DeducteeCode,FirstName,Pan from DeducteeMasterRevised " & strChk

        Dim objRs As OleDb.OleDbDataReader = DataAccessLayer.ClsDLDataManager.getDataReader(strNum)
        If lstviewDeductee.Items.Count > 0 Then
            lstviewDeductee.Items.Clear()
            lstviewDeductee.Refresh()
        End If
        lstviewDeductee.Columns(0).Width = 0
        ' ctr is read before each Add, so it is the index of the item just added. Subitems follow
        ' the reader's order: column 1 gets FirstName, column 2 DeducteeCode and column 3 Pan.
        Do While objRs.Read()
            ctr = lstviewDeductee.Items.Count

            lstviewDeductee.Items.Add(objRs(0).ToString)

            lstviewDeductee.Items(ctr).SubItems.Add(objRs(2).ToString)
            lstviewDeductee.Items(ctr).SubItems.Add(objRs(1).ToString)
            lstviewDeductee.Items(ctr).SubItems.Add(objRs(3).ToString)
            ctr = ctr + 1

        Loop

        lstviewDeductee.Columns(0).Width = 0
        lstviewDeductee.Columns(2).Width = 60
        lstviewDeductee.Columns(1).Width = 380
        lstviewDeductee.Columns(3).Width = 100

        lstviewDeductee.Refresh()
        ' The reader is closed only after the loop; an exception inside the loop leaves it open.
        objRs.Close()
    End Sub
    ''' <summary>
    ''' Re-runs the database search on every text change. The list is hidden when the box is empty,
    ''' and a message appears when the search finds no deductee.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        If Not bAddNewRevised Then
            txtName.Enabled = False
            Exit Sub
        End If

        AddLstViewData()

        If Trim(txtName.Text) = "" Then
            lstviewDeductee.Visible = False
        Else
            If lstviewDeductee.Items.Count > 0 Then
                lstviewDeductee.Visible = True
                lstviewDeductee.BringToFront()
            Else
                lstviewDeductee.Visible = False
                ShowMessage("Deductee not found ... ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

            End If

        End If

    End Sub
    ''' <summary>
    ''' Selects the first item when the list gets focus, so a key press can load a deductee in
    ''' Lstvalue without a prior click.
    ''' </summary>
    Private Sub lstviewDeductee_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstviewDeductee.GotFocus
        If lstviewDeductee.Items.Count > 0 Then
            lstviewDeductee.Items(0).Selected = True
            lstviewDeductee.Select()
        End If
    End Sub
    ''' <summary>
    ''' Any key pressed in the list loads the selected deductee, not only Enter.
    ''' </summary>
    Private Sub lstviewDeductee_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstviewDeductee.KeyPress
        Lstvalue()
    End Sub
    Private Sub lstviewDeductee_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstviewDeductee.MouseClick
        Lstvalue()
    End Sub
    ''' <summary>
    ''' Replaces blank or whitespace-only text with "0" in the numeric fields listed here. TxtFld9I
    ''' is not in the list and stays empty, as ClearTextField leaves it.
    ''' </summary>
    Private Sub checkblancktextbox()
        If Trim(TxtFld1a.Text) = "" Then TxtFld1a.Text = "0"
        If Trim(TxtFld1b.Text) = "" Then TxtFld1b.Text = "0"
        If Trim(TxtFld1c.Text) = "" Then TxtFld1c.Text = "0"
        If Trim(TxtFld2.Text) = "" Then TxtFld2.Text = "0"
        If Trim(TxtFld4b.Text) = "" Then TxtFld4b.Text = "0"
        If Trim(TxtFld4c.Text) = "" Then TxtFld4c.Text = "0"
        If Trim(TxtFld6.Text) = "" Then TxtFld6.Text = "0"
        If Trim(TxtFld7.Text) = "" Then TxtFld7.Text = "0"
        If Trim(TxtFld8.Text) = "" Then TxtFld8.Text = "0"
        If Trim(TxtFld10.Text) = "" Then TxtFld10.Text = "0"
        If Trim(TxtFld11.Text) = "" Then TxtFld11.Text = "0"
        If Trim(TxtFld12.Text) = "" Then TxtFld12.Text = "0"
        If Trim(TxtSurcharge.Text) = "" Then TxtSurcharge.Text = "0"
        If Trim(TxtEcess.Text) = "" Then TxtEcess.Text = "0"
        If Trim(TxtSHEC.Text) = "" Then TxtSHEC.Text = "0"
        If Trim(TxtFld13III.Text) = "" Then TxtFld13III.Text = "0"
        If Trim(TxtFld15.Text) = "" Then TxtFld15.Text = "0"
        If Trim(TxtFld16.Text) = "" Then TxtFld16.Text = "0"
        If Trim(TxtFld17.Text) = "" Then TxtFld17.Text = "0"
        If Trim(TxtRebate.Text) = "" Then TxtRebate.Text = "0"
        If Trim(txtTaxSal.Text) = "" Then txtTaxSal.Text = "0"
        If Trim(txtWholeTax.Text) = "" Then txtWholeTax.Text = "0"
        If Trim(txtTaxDed.Text) = "" Then txtTaxDed.Text = "0"
        If Trim(TxtFld337A.Text) = "" Then TxtFld337A.Text = "0"
        If Trim(txtHPIncome.Text) = "" Then txtHPIncome.Text = "0"
        If Trim(txtOtherSource1922B.Text) = "" Then txtOtherSource1922B.Text = "0"
    End Sub
    ''' <summary>
    ''' Clears the stored deductee id and sets gCurrentFormCode to "24Q" before opening
    ''' FrmDeducteeMasterRevised as a modal dialog owned by this form. Any exception is shown in a
    ''' message box instead of being raised.
    ''' </summary>
    Private Sub btnCreateMaster_Click(sender As Object, e As EventArgs) Handles btnCreateMaster.Click
        Try
            My.Settings.G_DeducteeID = ""
            gCurrentFormCode = "24Q"
            FrmDeducteeMasterRevised.BringToFront()
            FrmDeducteeMasterRevised.ShowDialog(Me)
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Compares trimmed, upper-cased editor text with upper-cased literals, so letter case in the
    ''' list does not matter. Casting sender throws if it is not a RadDropDownListEditorElement.
    ''' </summary>
    Private Sub CmbDsc80C_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim otherDesc As String = ""
        otherDesc = CType(sender, RadDropDownListEditorElement).Text
        Select Case otherDesc.Trim.ToUpper

            ' For this description, the grid edit is committed only before finyear 2013; later
            ' years do nothing.
            Case "National saving certificate (IX issue)".ToUpper
                Select Case gCurrentFinyear
                    Case Is < 2013
                        DgvChapterVIA80C.EndEdit()
                    Case Else

                End Select

        End Select

    End Sub
    Private Sub CmbDsc80TTA_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim otherDesc As String = ""
        otherDesc = CType(sender, RadDropDownListEditorElement).Text
        Select Case otherDesc.Trim.ToUpper
            ' For 80TTB and 80GGC the edit is committed only before finyear 2018, and for 80TTA
            ' and 80GGA only before 2012. For example, choosing 80TTA in 2015 does nothing.
            Case "Deduction under section 80TTB".ToUpper, "Deduction under section 80GGC".ToUpper
                Select Case gCurrentFinyear
                    Case Is < 2018
                        DgvChapterVIAOthers.EndEdit()
                    Case Else

                End Select
            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80GGA".ToUpper
                Select Case gCurrentFinyear
                    Case Is < 2012
                        DgvChapterVIAOthers.EndEdit()
                    Case Else

                End Select

        End Select

    End Sub
    Private Sub CmbDsc80TTA_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs)

    End Sub
    ''' <summary>
    ''' Gives each row the user adds a new GUID string in Rowid; the same pattern fills
    ''' ColumnRowidOther and ColumnRowid80C in the two Chapter VIA grids below.
    ''' </summary>
    Private Sub DGVAllowances_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DGVAllowances.UserAddedRow
        If DGVAllowances.Rows.Count < 1 Then Exit Sub
        DGVAllowances.Rows(e.Row.Index).Cells("Rowid").Value = System.Guid.NewGuid.ToString
    End Sub

    Private Sub DgvChapterVIAOthers_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvChapterVIAOthers.UserAddedRow
        If DgvChapterVIAOthers.Rows.Count < 1 Then Exit Sub
        DgvChapterVIAOthers.Rows(e.Row.Index).Cells("ColumnRowidOther").Value = System.Guid.NewGuid.ToString

    End Sub

    Private Sub DgvChapterVIA80C_UserAddedRow(sender As Object, e As GridViewRowEventArgs) Handles DgvChapterVIA80C.UserAddedRow
        If DgvChapterVIA80C.Rows.Count < 1 Then Exit Sub
        DgvChapterVIA80C.Rows(e.Row.Index).Cells("ColumnRowid80C").Value = System.Guid.NewGuid.ToString
    End Sub

    ''' <summary>
    ''' Cancels the new allowance row only when both AllDesc and AllAmt are Nothing; either value
    ''' alone lets the row be added.
    ''' </summary>
    Private Sub DGVAllowances_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DGVAllowances.UserAddingRow
        Dim newRow As GridViewNewRowInfo = DGVAllowances.MasterView.TableAddNewRow
        If newRow.Cells("AllDesc").Value Is Nothing And newRow.Cells("AllAmt").Value Is Nothing Then
            e.Cancel = True
        End If
        newRow = Nothing
    End Sub

    ''' <summary>
    ''' In both Chapter VIA grids, the row is refused while the cell at index 3 of the new-row line
    ''' is Nothing.
    ''' </summary>
    Private Sub DgvChapterVIAOthers_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvChapterVIAOthers.UserAddingRow
        Dim newRow As GridViewNewRowInfo = DgvChapterVIAOthers.MasterView.TableAddNewRow
        If newRow.Cells.Item(3).Value Is Nothing Then
            e.Cancel = True
        End If
        newRow = Nothing
    End Sub

    Private Sub DgvChapterVIA80C_UserAddingRow(sender As Object, e As GridViewRowCancelEventArgs) Handles DgvChapterVIA80C.UserAddingRow
        Dim newRow As GridViewNewRowInfo = DgvChapterVIA80C.MasterView.TableAddNewRow
        If newRow.Cells.Item(3).Value Is Nothing Then
            e.Cancel = True
        End If
        newRow = Nothing
    End Sub

    ''' <summary>
    ''' The HRA details button is visible exactly while the HRA box is checked.
    ''' </summary>
    Private Sub chkHRACheck_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkHRACheck.ToggleStateChanged
        If chkHRACheck.Checked Then
            btnHRADetails.Visible = True
        Else
            btnHRADetails.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' After InitializeComponent, reading Me.Handle creates the window. WS_EX_COMPOSITED is then
    ''' added to its extended style, so Windows paints the form and its child controls together with
    ''' double buffering, which cuts flicker when many controls redraw.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Dim exStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        exStyle = exStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, exStyle)
    End Sub
End Class

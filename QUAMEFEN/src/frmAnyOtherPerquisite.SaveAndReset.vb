' Backs the perquisite entry form: it totals three columns of 24 numbered text boxes, checks
' mandatory fields, saves the detail table and updates the matching summary row, and deletes
' detail rows picked with 24 row checkboxes and a select-all checkbox. SaveData needs an existing
' salary record, no errors in either error-provider set and a loaded details object before it
' writes. Rows are keyed by SalaryObject.Salaryid for the summary and by ParentRefID for the
' details. After any deletion, frmOtherPerquisite_Load is called again so the form reflects the
' database. Option Compare Text makes the "=" string tests here, such as Tag = "Mandatory",
' case-insensitive.
Option Compare Text
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Partial Public Class frmAnyOtherPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills each total box with the sum of its column's 24 boxes, treating any non-numeric entry
    ''' as zero. For example "100", "", "abc" and "50.5" add up to 150.5. The Double result is
    ''' converted to text when it is assigned.
    ''' </summary>
    Public Sub OtherSumFunc()
        txtSalaryTotal.Text = CheckNumericValue(txtSalary1.Text) + CheckNumericValue(txtSalary2.Text) + CheckNumericValue(txtSalary3.Text) + CheckNumericValue(txtSalary4.Text) + CheckNumericValue(txtSalary5.Text) + CheckNumericValue(txtSalary6.Text) + CheckNumericValue(txtSalary7.Text) + CheckNumericValue(txtSalary8.Text) + CheckNumericValue(txtSalary9.Text) + CheckNumericValue(txtSalary10.Text) + CheckNumericValue(txtSalary11.Text) + CheckNumericValue(txtSalary12.Text) + CheckNumericValue(txtSalary13.Text) + CheckNumericValue(txtSalary14.Text) + CheckNumericValue(txtSalary15.Text) + CheckNumericValue(txtSalary16.Text) + CheckNumericValue(txtSalary17.Text) + CheckNumericValue(txtSalary18.Text) + CheckNumericValue(txtSalary19.Text) + CheckNumericValue(txtSalary20.Text) + CheckNumericValue(txtSalary21.Text) + CheckNumericValue(txtSalary22.Text) + CheckNumericValue(txtSalary23.Text) + CheckNumericValue(txtSalary24.Text)
        txtAmoRecTotal.Text = CheckNumericValue(txtAmoRec1.Text) + CheckNumericValue(txtAmoRec2.Text) + CheckNumericValue(txtAmoRec3.Text) + CheckNumericValue(txtAmoRec4.Text) + CheckNumericValue(txtAmoRec5.Text) + CheckNumericValue(txtAmoRec6.Text) + CheckNumericValue(txtAmoRec7.Text) + CheckNumericValue(txtAmoRec8.Text) + CheckNumericValue(txtAmoRec9.Text) + CheckNumericValue(txtAmoRec10.Text) + CheckNumericValue(txtAmoRec11.Text) + CheckNumericValue(txtAmoRec12.Text) + CheckNumericValue(txtAmoRec13.Text) + CheckNumericValue(txtAmoRec14.Text) + CheckNumericValue(txtAmoRec15.Text) + CheckNumericValue(txtAmoRec16.Text) + CheckNumericValue(txtAmoRec17.Text) + CheckNumericValue(txtAmoRec18.Text) + CheckNumericValue(txtAmoRec19.Text) + CheckNumericValue(txtAmoRec20.Text) + CheckNumericValue(txtAmoRec21.Text) + CheckNumericValue(txtAmoRec22.Text) + CheckNumericValue(txtAmoRec23.Text) + CheckNumericValue(txtAmoRec24.Text)
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text) + CheckNumericValue(txtTP13.Text) + CheckNumericValue(txtTP14.Text) + CheckNumericValue(txtTP15.Text) + CheckNumericValue(txtTP16.Text) + CheckNumericValue(txtTP17.Text) + CheckNumericValue(txtTP18.Text) + CheckNumericValue(txtTP19.Text) + CheckNumericValue(txtTP20.Text) + CheckNumericValue(txtTP21.Text) + CheckNumericValue(txtTP22.Text) + CheckNumericValue(txtTP23.Text) + CheckNumericValue(txtTP24.Text)
    End Sub
    ''' <summary>
    ''' The parameter has no type, so it is Object. IIf evaluates both branches, and the chosen
    ''' value is converted to Double on return, so blank or non-numeric text yields 0.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue) As Double
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function
    ''' <summary>
    ''' Only the exact words "Enabled" or "Disabled" (in any case) change the box; any other Action
    ''' leaves it untouched. DoEvents lets the new colour paint at once.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, for example
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(CStr(value), "'", "''")
    End Function
    ''' <summary>
    ''' Returns True only when the checks pass and no exception occurs; every early Exit Function
    ''' leaves the False set on the next line.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False
        ' Without a salary record for the current Salaryid, nothing is checked or saved.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then Exit Function
        Try
            Dim n As Integer = 0
            ''''''''''''''''''''''''''' mandatory checking 
            For Each obj As Control In Me.Panel2.Controls
                If obj.Visible = True Then
                    If obj.Name.Contains("NOP") And obj.Tag = "Mandatory" Then
                        ' The number after "NOP" selects the error provider, so NOP3 uses
                        ' ErrProv(2); the remaining text is implicitly converted to Integer.
                        n = obj.Name.Replace("NOP", "")
                        SetControlerror(CType(obj, RadTextBox), ErrProv(n - 1), False)
                        ' A blink rate of 0 keeps the error icon steady instead of flashing.
                        ErrProv(n - 1).BlinkRate = 0
                    End If
                End If
            Next
            ' An error in either provider set stops the save and returns False with no message
            ' here.
            If ErrorFlag(ErrProv) = True Then Exit Function
            If ErrorFlag(CompErrProv) = True Then Exit Function
            ''''''''''''''''''''''''' end mandatory checking 
            If AnyOtherPerquisiteDetails2021 Is Nothing Then Exit Function
            ' When the form is not marked loaded, nothing is written, yet SaveData still reports
            ' success and returns True.
            If IsFormLoaded = True Then
                ' The in-memory PerquisiteOther table is passed with a query that can match no
                ' rows (1=2), so that query contributes only the table's column layout.
                ClsDLDataManager.SaveDT(AnyOtherPerquisiteDetails2021.DSOtherPerquisite.Tables("PerquisiteOther"), "SELECT * FROM PerquisiteOther WHERE 1=2", "")
                ' Stores the column total as the summary's taxable amount, marks the summary
                ' computed and sets IsYearly to 0, matching on the salary id.
                ClsDLDataManager.executequery("UPDATE PerquisiteOtherSummary SET TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & SqlText(SalaryObject.Salaryid) & "'", True)
            End If
            SaveData = True
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        Catch ex As Exception
            ' Any exception is shown as a message, and SaveData stays False so the caller keeps
            ' the form open.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Function


    ''' <summary>
    ''' The form closes only when SaveData reports success; on failure it stays open with its errors
    ''' shown.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(sender As Object, e As EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() = True Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' With the select-all box ticked, every detail row for ParentRefID is deleted after two
    ''' confirmations; otherwise only the individually ticked rows are deleted after one
    ''' confirmation.
    ''' </summary>
    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click
        If (CheckBoxMain.Checked) Then
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' Details are removed by summary id, then the summary for the salary is reset
                    ' to zero and marked not computed, so no stale total stays behind.
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE PerquisiteOtherSummaryId='" & SqlText(ParentRefID) & "'", True)
                    ClsDLDataManager.executequery("UPDATE PerquisiteOtherSummary SET  TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & SqlText(SalaryObject.Salaryid) & "'", True)
                    CheckBoxMain.Checked = False
                    ' Reloading the form brings it back in line with the emptied tables, and
                    ' ClearAllErrors drops any icons left over from the removed rows.
                    frmOtherPerquisite_Load(sender, e)
                    ClearAllErrors()
                End If
            End If
            ' Exits here whatever the answers were, so the single-row branch below never runs in
            ' the select-all case.
            Return
        Else
            If (ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes) Then

                ' Pending table changes are written before any row is deleted by ID.
                ClsDLDataManager.SaveDT(AnyOtherPerquisiteDetails2021.DSOtherPerquisite.Tables("PerquisiteOther"), "SELECT * FROM PerquisiteOther WHERE 1=2", "")


                ' Each checkbox's Tag holds the ID of the row it deletes. Unchecking it afterwards
                ' fires the shared CheckStateChanged handler, which updates the select-all box and
                ' the reset button.
                If (CheckBox1.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox1.Tag) & "'", True)
                    CheckBox1.Checked = False
                End If
                If (CheckBox2.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox2.Tag) & "'", True)
                    CheckBox2.Checked = False
                End If
                If (CheckBox3.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox3.Tag) & "'", True)
                    CheckBox3.Checked = False
                End If
                If (CheckBox4.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox4.Tag) & "'", True)
                    CheckBox4.Checked = False
                End If
                If (CheckBox5.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox5.Tag) & "'", True)
                    CheckBox5.Checked = False
                End If
                If (CheckBox6.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox6.Tag) & "'", True)
                    CheckBox6.Checked = False
                End If
                If (CheckBox7.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox7.Tag) & "'", True)
                    CheckBox7.Checked = False
                End If
                If (CheckBox8.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox8.Tag) & "'", True)
                    CheckBox8.Checked = False
                End If
                If (CheckBox9.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox9.Tag) & "'", True)
                    CheckBox9.Checked = False
                End If
                If (CheckBox10.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox10.Tag) & "'", True)
                    CheckBox10.Checked = False
                End If
                If (CheckBox11.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox11.Tag) & "'", True)
                    CheckBox11.Checked = False
                End If
                If (CheckBox12.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox12.Tag) & "'", True)
                    CheckBox12.Checked = False
                End If
                If (CheckBox13.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox13.Tag) & "'", True)
                    CheckBox13.Checked = False
                End If
                If (CheckBox14.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox14.Tag) & "'", True)
                    CheckBox14.Checked = False
                End If
                If (CheckBox15.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox15.Tag) & "'", True)
                    CheckBox15.Checked = False
                End If
                If (CheckBox16.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox16.Tag) & "'", True)
                    CheckBox16.Checked = False
                End If
                If (CheckBox17.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox17.Tag) & "'", True)
                    CheckBox17.Checked = False
                End If
                If (CheckBox18.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox18.Tag) & "'", True)
                    CheckBox18.Checked = False
                End If
                If (CheckBox19.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox19.Tag) & "'", True)
                    CheckBox19.Checked = False
                End If
                If (CheckBox20.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox20.Tag) & "'", True)
                    CheckBox20.Checked = False
                End If
                If (CheckBox21.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox21.Tag) & "'", True)
                    CheckBox21.Checked = False
                End If
                If (CheckBox22.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox22.Tag) & "'", True)
                    CheckBox22.Checked = False
                End If
                If (CheckBox23.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox23.Tag) & "'", True)
                    CheckBox23.Checked = False
                End If
                If (CheckBox24.Checked) Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteOther WHERE ID='" & SqlText(CheckBox24.Tag) & "'", True)
                    CheckBox24.Checked = False
                End If
            Else
                ' Answering No leaves the data untouched and skips the reload.
                Return
            End If
            ' Runs only after the single-row deletions, reloading the remaining rows and clearing
            ' errors.
            frmOtherPerquisite_Load(sender, e)
            ClearAllErrors()
        End If
    End Sub

    ''' <summary>
    ''' Closes without calling SaveData, so unsaved edits are not written by this handler.
    ''' </summary>
    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Wired to Click, not to a state change, so it runs only on user clicks; the code that sets
    ''' CheckBoxMain.Checked elsewhere does not trigger it. Ticking it checks only the visible row
    ''' boxes, and each change fires the shared row handler.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked Then
            For Each c As Control In Panel2.Controls
                If TypeOf c Is CheckBox Then
                    If CType(c, CheckBox).Visible Then CType(c, CheckBox).Checked = True
                End If
            Next
            resetButton.Enabled = True
        Else
            ' Unchecking clears all 24 boxes, hidden ones included, and disables reset.
            CheckBox1.Checked = False
            CheckBox2.Checked = False
            CheckBox3.Checked = False
            CheckBox4.Checked = False
            CheckBox5.Checked = False
            CheckBox6.Checked = False
            CheckBox7.Checked = False
            CheckBox8.Checked = False
            CheckBox9.Checked = False
            CheckBox10.Checked = False
            CheckBox11.Checked = False
            CheckBox12.Checked = False
            CheckBox13.Checked = False
            CheckBox14.Checked = False
            CheckBox15.Checked = False
            CheckBox16.Checked = False
            CheckBox17.Checked = False
            CheckBox18.Checked = False
            CheckBox19.Checked = False
            CheckBox20.Checked = False
            CheckBox21.Checked = False
            CheckBox22.Checked = False
            CheckBox23.Checked = False
            CheckBox24.Checked = False
            resetButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shared by all 24 row boxes; it keeps the select-all box and the reset button consistent with
    ''' the row boxes in three passes.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckStateChanged, CheckBox2.CheckStateChanged,
        CheckBox3.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox7.CheckStateChanged,
        CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged,
        CheckBox13.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox17.CheckStateChanged,
        CheckBox18.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox22.CheckStateChanged,
        CheckBox23.CheckStateChanged, CheckBox24.CheckStateChanged
        ' Any row being unchecked means not everything is selected, so the select-all box is
        ' cleared first.
        If Not (CType(sender, CheckBox).Checked) Then
            CheckBoxMain.Checked = False
        End If
        Dim temp = False
        ' Reset is enabled as soon as any checkbox in the panel is checked; visibility is not
        ' tested in this pass.
        For Each c As Control In Panel2.Controls
            If TypeOf c Is CheckBox Then
                If CType(c, CheckBox).Checked Then
                    temp = True
                    Exit For
                End If
            End If
        Next
        If temp Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If
        Dim isAll = True
        ' The select-all box is ticked again only when every visible row box is checked; hidden
        ' boxes do not count. Setting Checked here does not raise its Click handler, so this
        ' cannot loop back.
        For Each c As Control In Panel2.Controls
            If TypeOf c Is CheckBox Then
                If CType(c, CheckBox).Visible Then
                    If Not CType(c, CheckBox).Checked Then isAll = False
                End If
            End If
        Next
        If isAll = True Then
            CheckBoxMain.Checked = True
        End If
    End Sub


    ''' <summary>
    ''' Sets the panel height and places the add-row label and the totals row 42 pixels below that
    ''' height. For pnlHeight 300, Panel2 becomes 300 high and the totals sit at Y 342. Each total
    ''' keeps its X, while the add-row label is moved to X 4.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)

        Panel2.Height = pnlHeight
        pnlHeight = pnlHeight + 42
        AddNewRowLabel.Location = New Point(4, pnlHeight)
        totalLabel.Location = New Point(totalLabel.Location.X, pnlHeight)

        txtSalaryTotal.Location = New Point(txtSalaryTotal.Location.X, pnlHeight)
        txtAmoRecTotal.Location = New Point(txtAmoRecTotal.Location.X, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub

End Class

' Deletes children-hostel allowance rows from the database and keeps a master select-all checkbox,
' up to 24 row checkboxes and the reset button in step. The reset handler takes one of two paths
' depending on the master checkbox. One path is a full wipe keyed on the summary and salary IDs.
' The other deletes each checked row, using the ID held in that row checkbox's Tag, and both paths
' end by re-running the form's Load handler and clearing errors. The master Click handler and the
' shared row CheckStateChanged handler drive each other, and TotalFieldLocation resizes the row
' panel and moves the totals line beneath it.
Imports DataAccessLayer
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports GenricClass

Partial Public Class frmChildHostelAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Turns any value into text and doubles every apostrophe, so the text can sit inside the
    ''' single quotes that each caller wraps around it; for example O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlValue(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

    ''' <summary>
    ''' Runs a full delete when the master box is checked and a per-row delete otherwise; each path
    ''' asks for confirmation first and reloads the form afterwards.
    ''' </summary>
    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click
        If CheckBoxMain.Checked Then
            ' The full wipe needs two Yes answers in a row. No on the first prompt exits, and No
            ' on the second falls through the inner If, so either way nothing is deleted and
            ' nothing is reloaded.
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                    ' Info rows are matched through a subquery on every hostel entry under this
                    ' summary and are removed before the entries themselves at the next line, so
                    ' no Info row is left pointing at a deleted entry ID.
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId IN(SELECT ID FROM AllowanceChildrenHostel Where AllowanceChildrenHostelSummaryId In('" & SqlValue(ParentRefID) & "'))", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE AllowanceChildrenHostelSummaryId='" & SqlValue(ParentRefID) & "'", True)
                    ' The summary row is kept but its amounts and flags are zeroed; it is found by
                    ' the salary's ID rather than by ParentRefID, which the two deletes above use.
                    ClsDLDataManager.executequery("UPDATE AllowanceChildrenHostelSummary SET AllowanceReceived=0, ExemptedAllowance=0, TaxableAllowance=0, IsAllowanceComputed=0, IsYearly=0 WHERE ParentRefId='" & SqlValue(SalaryObject.Salaryid) & "'", True)
                    ' Setting Checked from code does not raise Click, so the master handler's
                    ' uncheck-all branch does not run here.
                    CheckBoxMain.Checked = False
                    ' The Load handler is called directly so that the rows and totals are rebuilt
                    ' after the deletes.
                    frmChildHostelAllowance_Load(sender, e)
                    ClearAllErrors()
                End If
            Else
                Exit Sub
            End If
        Else
            ' In per-row mode only boxes that are checked at this moment are acted on, even though
            ' the prompt speaks of blank entries.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                ' The in-memory hostel table is saved before any row is deleted. Its select text
                ' has an always-false condition and so reads back no rows.
                ClsDLDataManager.SaveDT(ChildrenHostelAllowanceDetails2021.DSChildrenHostelAllowance.Tables("AllowanceChildrenHostel"), "SELECT * FROM AllowanceChildrenHostel WHERE 1=2", "")
                ' Each of the 24 blocks repeats one pattern: the box's Tag holds a hostel entry
                ' ID, its Info rows go first and then the entry. For example, with boxes 2 and 5
                ' checked, four DELETE statements run.
                If CheckBox1.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox1.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox1.Tag) & "'", True)
                    ' Unchecking a row box from code raises CheckStateChanged, so the shared row
                    ' handler updates the master box and the reset button after each delete.
                    CheckBox1.Checked = False
                End If
                If CheckBox2.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox2.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox2.Tag) & "'", True)
                    CheckBox2.Checked = False
                End If
                If CheckBox3.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox3.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox3.Tag) & "'", True)
                    CheckBox3.Checked = False
                End If
                If CheckBox4.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox4.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox4.Tag) & "'", True)
                    CheckBox4.Checked = False
                End If
                If CheckBox5.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox5.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox5.Tag) & "'", True)
                    CheckBox5.Checked = False
                End If
                If CheckBox6.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox6.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox6.Tag) & "'", True)
                    CheckBox6.Checked = False
                End If
                If CheckBox7.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox7.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox7.Tag) & "'", True)
                    CheckBox7.Checked = False
                End If
                If CheckBox8.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox8.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox8.Tag) & "'", True)
                    CheckBox8.Checked = False
                End If
                If CheckBox9.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox9.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox9.Tag) & "'", True)
                    CheckBox9.Checked = False
                End If
                If CheckBox10.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox10.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox10.Tag) & "'", True)
                    CheckBox10.Checked = False
                End If
                If CheckBox11.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox11.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox11.Tag) & "'", True)
                    CheckBox11.Checked = False
                End If
                If CheckBox12.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox12.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox12.Tag) & "'", True)
                    CheckBox12.Checked = False
                End If
                If CheckBox13.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox13.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox13.Tag) & "'", True)
                    CheckBox13.Checked = False
                End If
                If CheckBox14.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox14.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox14.Tag) & "'", True)
                    CheckBox14.Checked = False
                End If
                If CheckBox15.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox15.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox15.Tag) & "'", True)
                    CheckBox15.Checked = False
                End If
                If CheckBox16.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox16.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox16.Tag) & "'", True)
                    CheckBox16.Checked = False
                End If
                If CheckBox17.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox17.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox17.Tag) & "'", True)
                    CheckBox17.Checked = False
                End If
                If CheckBox18.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox18.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox18.Tag) & "'", True)
                    CheckBox18.Checked = False
                End If
                If CheckBox19.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox19.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox19.Tag) & "'", True)
                    CheckBox19.Checked = False
                End If
                If CheckBox20.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox20.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox20.Tag) & "'", True)
                    CheckBox20.Checked = False
                End If
                If CheckBox21.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox21.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox21.Tag) & "'", True)
                    CheckBox21.Checked = False
                End If
                If CheckBox22.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox22.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox22.Tag) & "'", True)
                    CheckBox22.Checked = False
                End If
                If CheckBox23.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox23.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox23.Tag) & "'", True)
                    CheckBox23.Checked = False
                End If
                If CheckBox24.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostelInfo WHERE AllowanceChildrenHostelId='" & SqlValue(CheckBox24.Tag) & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM AllowanceChildrenHostel WHERE ID='" & SqlValue(CheckBox24.Tag) & "'", True)
                    CheckBox24.Checked = False
                End If

                ' The reload happens once, after all the checked rows are gone.
                frmChildHostelAllowance_Load(sender, e)
                ClearAllErrors()
            Else
                Exit Sub
            End If
        End If
    End Sub

    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Although named for CheckStateChanged, this handles Click, so it runs only on user clicks. By
    ''' then Checked already holds the new state. Code that sets CheckBoxMain.Checked elsewhere
    ''' never reaches this handler.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked = True Then
            For Each control As Control In Me.Panel2.Controls
                If TypeOf control Is CheckBox Then
                    ' Hidden row boxes are skipped, so select-all covers only the visible rows;
                    ' each box that changes fires the shared row handler.
                    If CType(control, CheckBox).Visible = True Then
                        CType(control, CheckBox).Checked = True
                    End If
                End If
            Next
            resetButton.Enabled = True
        Else
            ' Clearing is done by name and covers all 24 boxes, hidden ones included. Each box
            ' that changes again fires the row handler.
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

            ' This runs after the row handlers have fired, so the reset button is always left
            ' disabled when the master box is cleared.
            resetButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shared by all 24 row boxes; it fires on both user clicks and changes made from code in this
    ''' file.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox5.CheckStateChanged,
                                                                                      CheckBox6.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged,
                                                                                      CheckBox13.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox18.CheckStateChanged, CheckBox19.CheckStateChanged,
                                                                                      CheckBox20.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox24.CheckStateChanged
        ' Any row being cleared drops the master box at once; this sets Checked from code, so the
        ' master Click handler does not run.
        If CType(sender, CheckBox).Checked = False Then
            CheckBoxMain.Checked = False
        End If
        ' The reset button is enabled if any checkbox in Panel2 is checked, visible or not; the
        ' loop stops at the first one found.
        Dim I As Boolean = False
        For Each control As Control In Me.Panel2.Controls
            If TypeOf control Is CheckBox Then
                If CType(control, CheckBox).Checked = True Then
                    I = True
                    Exit For
                End If
            End If
        Next
        If I = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

        ' The master box is turned on only when every visible checkbox in Panel2 is checked. For
        ' example, with three visible rows and two already ticked, ticking the third leaves J
        ' True. If no box in Panel2 is visible, J also stays True.
        Dim J As Boolean = True
        For Each control As Control In Me.Panel2.Controls
            If TypeOf control Is CheckBox Then
                If CType(control, CheckBox).Visible = True Then
                    If CType(control, CheckBox).Checked = False Then
                        J = False
                    End If
                End If
            End If
        Next
        ' This path only ever sets the master box on; turning it off is left to the unchecked-row
        ' test at the top.
        If J = True Then
            CheckBoxMain.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Sets the row panel's height and drops the add-row label and the three total fields to one
    ''' shared Y position below it. Existing X positions are kept, except for the label, which is
    ''' pinned at X 4.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)
        Panel2.Height = pnlHeight
        ' For example, a pnlHeight of 300 gives the panel a height of 300 and puts the totals line
        ' at Y 342.
        pnlHeight = pnlHeight + 42
        AddNewRowLabel.Location = New Point(4, pnlHeight)
        totalLabel.Location = New Point(totalLabel.Location.X, pnlHeight)
        txtAllowanceReceivedTotal.Location = New Point(txtAllowanceReceivedTotal.Location.X, pnlHeight)
        txtEATotal.Location = New Point(txtEATotal.Location.X, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub

End Class

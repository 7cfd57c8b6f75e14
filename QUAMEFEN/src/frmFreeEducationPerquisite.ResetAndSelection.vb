' Manages row selection and deletion on the free education perquisite form. The form has 24
' numbered row check boxes, each paired with a NOPn name box and holding a PerquisiteEducation ID
' in its Tag, plus a master CheckBoxMain. The Click and CheckStateChanged handlers keep the master
' box, the row boxes and resetButton's Enabled state consistent with each other. resetButton_Click
' reads that selection to delete either every entry under ParentRefID or only the checked rows.
' After deleting, it reloads the form through frmEducationPerquisite_Load and calls
' ClearAllErrors. TotalFieldLocation moves the totals row to a given height below Panel2's top.
Imports DataAccessLayer

Partial Public Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs in one of two modes chosen by CheckBoxMain. If the master box is ticked, it wipes all
    ''' entries and resets the summary. Otherwise it deletes only the rows whose own check boxes are
    ''' ticked.
    ''' </summary>
    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetButton.Click
        If CheckBoxMain.Checked = True Then
            ' Deleting everything needs two Yes answers. A No on the first prompt exits at once. A
            ' No on the second falls past its End If and also leaves without touching the
            ' database.
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' Both deletes match on PerquisiteEducationSummaryId = ParentRefID. The info
                    ' rows go first, then the education rows.
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE PerquisiteEducationSummaryId='" & ParentRefID & "'", True)
                    ' This update is keyed on a different value, the salary's Salaryid matched
                    ' against ParentRefId. It zeroes TaxablePerquisites and clears the
                    ' IsPerquisiteComputed and IsYearly flags.
                    ClsDLDataManager.executequery("UPDATE PerquisiteEducationSummary SET  TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & SalaryObject.Salaryid & "'", True)
                    ' Setting Checked from code does not raise Click, so
                    ' CheckBoxMain_CheckStateChanged does not run here. The row check boxes are
                    ' not cleared by this line.
                    Me.CheckBoxMain.Checked = False
                    ' The delete-all path reloads and clears errors here, inside its own branch.
                    ' The per-row path does the same thing separately at the end.
                    Call frmEducationPerquisite_Load(sender, e)
                    Call ClearAllErrors()
                End If
            Else
                Exit Sub
            End If
        Else
            ' In this mode only one Yes is needed. Every ticked row is deleted, whatever its
            ' contents.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then


                ' The in-memory PerquisiteEducation table is passed to SaveDT before any row
                ' delete runs. The select text has WHERE 1=2, so it matches no rows and carries
                ' only the table's column layout.
                ClsDLDataManager.SaveDT(FreeEducationPerquisiteDetails.DSEducationPerquisite.Tables("PerquisiteEducation"), "SELECT * FROM PerquisiteEducation WHERE 1=2", "")

                ' For each ticked row, info rows are matched by the summary ID and the NOPn text,
                ' with each single quote doubled as a SQL literal needs. For example, a name of
                ' Tom's fee is sent as 'Tom''s fee'.
                If CheckBox1.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP1.Text.Replace("'", "''") & "'", True)
                    ' The education row is removed by the ID held in the row check box's Tag, not
                    ' by its name.
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox1.Tag & "'", True)
                    ' Unchecking raises CheckStateChanged, which runs CheckBox1_CheckStateChanged.
                    ' That handler disables resetButton once no check box in Panel2 is left
                    ' ticked.
                    CheckBox1.Checked = False
                End If

                ' Rows 2 to 24 repeat the row 1 block with their own CheckBoxn and NOPn. A new row
                ' needs a block here, an entry in the Handles list of CheckBox1_CheckStateChanged,
                ' and a line in the uncheck branch of CheckBoxMain_CheckStateChanged.
                If CheckBox2.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP2.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox2.Tag & "'", True)
                    CheckBox2.Checked = False
                End If

                If CheckBox3.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP3.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox3.Tag & "'", True)
                    CheckBox3.Checked = False
                End If

                If CheckBox4.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP4.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox4.Tag & "'", True)
                    CheckBox4.Checked = False
                End If

                If CheckBox5.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP5.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox5.Tag & "'", True)
                    CheckBox5.Checked = False
                End If

                If CheckBox6.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP6.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox6.Tag & "'", True)
                    CheckBox6.Checked = False
                End If

                If CheckBox7.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP7.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox7.Tag & "'", True)
                    CheckBox7.Checked = False
                End If

                If CheckBox8.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP8.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox8.Tag & "'", True)
                    CheckBox8.Checked = False
                End If

                If CheckBox9.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP9.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox9.Tag & "'", True)
                    CheckBox9.Checked = False
                End If

                If CheckBox10.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP10.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox10.Tag & "'", True)
                    CheckBox10.Checked = False
                End If

                If CheckBox11.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP11.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox11.Tag & "'", True)
                    CheckBox11.Checked = False
                End If

                If CheckBox12.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP12.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox12.Tag & "'", True)
                    CheckBox12.Checked = False
                End If

                If CheckBox13.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP13.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox13.Tag & "'", True)
                    CheckBox13.Checked = False
                End If

                If CheckBox14.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP14.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox14.Tag & "'", True)
                    CheckBox14.Checked = False
                End If

                If CheckBox15.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP15.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox15.Tag & "'", True)
                    CheckBox15.Checked = False
                End If

                If CheckBox16.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP16.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox16.Tag & "'", True)
                    CheckBox16.Checked = False
                End If

                If CheckBox17.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP17.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox17.Tag & "'", True)
                    CheckBox17.Checked = False
                End If

                If CheckBox18.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP18.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox18.Tag & "'", True)
                    CheckBox18.Checked = False
                End If

                If CheckBox19.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP19.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox19.Tag & "'", True)
                    CheckBox19.Checked = False
                End If

                If CheckBox20.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP20.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox20.Tag & "'", True)
                    CheckBox20.Checked = False
                End If

                If CheckBox21.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP21.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox21.Tag & "'", True)
                    CheckBox21.Checked = False
                End If

                If CheckBox22.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP22.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox22.Tag & "'", True)
                    CheckBox22.Checked = False
                End If

                If CheckBox23.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP23.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox23.Tag & "'", True)
                    CheckBox23.Checked = False
                End If

                If CheckBox24.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducationInfo WHERE PerquisiteEducationSummaryId='" & ParentRefID & "' AND PerquisiteName='" & NOP24.Text.Replace("'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteEducation WHERE ID='" & Me.CheckBox24.Tag & "'", True)
                    CheckBox24.Checked = False
                End If

            Else
                Exit Sub
            End If
            ' Runs only after the per-row deletes, because a No answer above exits before reaching
            ' this line. The form is reloaded so the deleted rows disappear.
            Call frmEducationPerquisite_Load(sender, e)
            Call ClearAllErrors()
        End If
    End Sub

    Private Sub cancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        ' Closes the form without saving and without asking for confirmation.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to Click, so only a user click on the master box
    ''' runs it. Changes made to CheckBoxMain.Checked from code elsewhere never come back here.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked = True Then
            ' Only visible check boxes in Panel2 are ticked, so hidden rows stay out of a
            ' select-all. Each tick raises the row handler, which enables resetButton.
            For Each ctrl As Control In Panel2.Controls
                If TypeOf ctrl Is CheckBox Then
                    If DirectCast(ctrl, CheckBox).Visible = True Then
                        DirectCast(ctrl, CheckBox).Checked = True
                    End If
                End If
            Next
            resetButton.Enabled = True
        Else
            ' Clearing works by name on all 24 row boxes, whether visible or not. Each change that
            ' actually flips a box runs CheckBox1_CheckStateChanged once.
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
    ''' Shared by all 24 row boxes. It forces the master box off when one row is unticked, sets
    ''' resetButton from whether anything is ticked, and turns the master box on once every visible
    ''' row is ticked.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox18.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox24.CheckStateChanged
        ' CheckBoxMain's handler is bound to Click, so setting it False here does not clear the
        ' other rows.
        If CType(sender, CheckBox).Checked = False Then
            CheckBoxMain.Checked = False
        End If
        Dim IschkChecked As Boolean = False
        ' This scan counts every check box in Panel2, hidden ones included. It stops at the first
        ' ticked box it finds.
        For Each ctrl As Control In Panel2.Controls
            If TypeOf ctrl Is CheckBox Then
                If DirectCast(ctrl, CheckBox).Checked = True Then
                    IschkChecked = True
                    Exit For
                End If
            End If
        Next
        If IschkChecked = True Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

        Dim allchk As Boolean = True

        ' This second scan looks at visible boxes only. With no visible check boxes at all, allchk
        ' stays True and the master box ends up ticked.
        For Each ctrl As Control In Panel2.Controls
            If TypeOf ctrl Is CheckBox Then
                If DirectCast(ctrl, CheckBox).Visible = True Then
                    If DirectCast(ctrl, CheckBox).Checked = False Then
                        allchk = False
                    End If

                End If
            End If
        Next
        ' The master box is only ever set True here. The False case is handled at the top of this
        ' method.
        If allchk = True Then
            CheckBoxMain.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Moves AddNewRowLabel, totalLabel and the three total boxes to one shared Y position, keeping
    ''' each control's X. For example, pnlHeight 240 with Panel2.Top 60 puts them all at Y = 240 +
    ''' 60 + 5 = 305.
    ''' </summary>
    Public Sub TotalFieldLocation(pnlHeight As Integer)
        pnlHeight += Panel2.Top + 5
        AddNewRowLabel.Location = New System.Drawing.Point(AddNewRowLabel.Location.X, pnlHeight)
        totalLabel.Location = New System.Drawing.Point(totalLabel.Location.X, pnlHeight)
        txtSalaryTotal.Location = New System.Drawing.Point(txtSalaryTotal.Location.X, pnlHeight)
        txtAmoRecTotal.Location = New System.Drawing.Point(txtAmoRecTotal.Location.X, pnlHeight)
        txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub
End Class

' Manages the reset and select-all behaviour of a form holding up to 24 credit-card perquisite
' rows, each with a checkbox in Panel2. A master checkbox either ticks every visible row box or
' clears all of them, and a shared row handler keeps the master box and the reset button's Enabled
' state in step with the rows. The reset handler either deletes everything under the current
' summary (master box ticked) or only the ticked rows, then reloads the form through
' frmCreditCard_Load and calls ClearAllErrors. TotalFieldLocation moves the totals row to sit
' below a given panel height.
Imports DataAccessLayer
Partial Public Class frmCreditCardPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Picks one of two paths from CheckBoxMain: with it ticked, two Yes answers are needed before
    ''' all rows and their info rows are removed; with it unticked, one Yes removes only the rows
    ''' whose boxes are ticked.
    ''' </summary>
    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click
        If CheckBoxMain.Checked Then
            ' Answering No at this first prompt leaves the sub before anything is deleted.
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                ' Answering No here falls through to End Sub with nothing deleted, the master box
                ' still ticked and no reload.
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' Info rows are removed before the card rows that share the same summary ID.
                    ' Single quotes in ParentRefID are doubled so the value stays inside one SQL
                    ' string literal.
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(ParentRefID, "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE PerquisiteCreditCardSummaryId='" & Replace(ParentRefID, "'", "''") & "'", True)
                    ' The summary row itself is kept; it is found by the salary ID rather than
                    ' ParentRefID, and its computed values are zeroed: TaxablePerquisites becomes
                    ' 0 and both flags become 0.
                    ClsDLDataManager.executequery("UPDATE PerquisiteCreditCardSummary SET TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & Replace(SalaryObject.Salaryid, "'", "''") & "'", True)
                    ' Setting Checked in code does not raise Click, so
                    ' CheckBoxMain_CheckStateChanged does not run here and the row boxes are not
                    ' cleared by this line.
                    CheckBoxMain.Checked = False
                    ' Reuses the load handler with the same sender and arguments so the form is
                    ' rebuilt after the deletes.
                    frmCreditCard_Load(sender, e)
                    ClearAllErrors()
                End If
            Else
                Exit Sub
            End If
        Else
            ' A No answer exits before the in-memory table is saved or any row is deleted.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then


                ' Runs once per confirmed reset, before any row delete and whether or not a row
                ' box is ticked. The condition 1=2 is never true, so the query describes the
                ' table's columns without fetching any rows.
                ClsDLDataManager.SaveDT(CreditCardPerquisiteDetails.DSCreditCardPerquisite.Tables("PerquisiteCreditCard"), "SELECT * FROM PerquisiteCreditCard WHERE 1=2", "")

                ' Each of the 24 blocks is independent, so any mix of ticked rows is handled,
                ' always in order from box 1 to box 24.
                If CheckBox1.Checked Then
                    ' Info rows and the card row are both matched by the ID held in CheckBox1.Tag
                    ' (the info form saves its rows under the card row's ID). The same pattern
                    ' repeats for all 24 rows. Each CheckBoxN.Tag must carry the ID of the row
                    ' beside it.
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox1.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox1.Tag), "'", "''") & "'", True)
                    ' Unticking in code raises CheckStateChanged, so the shared row handler runs
                    ' again here and recalculates resetButton.Enabled and the master box.
                    CheckBox1.Checked = False
                End If
                If CheckBox2.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox2.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox2.Tag), "'", "''") & "'", True)
                    CheckBox2.Checked = False
                End If
                If CheckBox3.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox3.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox3.Tag), "'", "''") & "'", True)
                    CheckBox3.Checked = False
                End If
                If CheckBox4.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox4.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox4.Tag), "'", "''") & "'", True)
                    CheckBox4.Checked = False
                End If
                If CheckBox5.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox5.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox5.Tag), "'", "''") & "'", True)
                    CheckBox5.Checked = False
                End If
                If CheckBox6.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox6.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox6.Tag), "'", "''") & "'", True)
                    CheckBox6.Checked = False
                End If
                If CheckBox7.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox7.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox7.Tag), "'", "''") & "'", True)
                    CheckBox7.Checked = False
                End If
                If CheckBox8.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox8.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox8.Tag), "'", "''") & "'", True)
                    CheckBox8.Checked = False
                End If
                If CheckBox9.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox9.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox9.Tag), "'", "''") & "'", True)
                    CheckBox9.Checked = False
                End If
                If CheckBox10.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox10.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox10.Tag), "'", "''") & "'", True)
                    CheckBox10.Checked = False
                End If
                If CheckBox11.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox11.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox11.Tag), "'", "''") & "'", True)
                    CheckBox11.Checked = False
                End If
                If CheckBox12.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox12.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox12.Tag), "'", "''") & "'", True)
                    CheckBox12.Checked = False
                End If
                If CheckBox13.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox13.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox13.Tag), "'", "''") & "'", True)
                    CheckBox13.Checked = False
                End If
                If CheckBox14.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox14.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox14.Tag), "'", "''") & "'", True)
                    CheckBox14.Checked = False
                End If
                If CheckBox15.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox15.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox15.Tag), "'", "''") & "'", True)
                    CheckBox15.Checked = False
                End If
                If CheckBox16.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox16.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox16.Tag), "'", "''") & "'", True)
                    CheckBox16.Checked = False
                End If
                If CheckBox17.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox17.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox17.Tag), "'", "''") & "'", True)
                    CheckBox17.Checked = False
                End If
                If CheckBox18.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox18.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox18.Tag), "'", "''") & "'", True)
                    CheckBox18.Checked = False
                End If
                If CheckBox19.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox19.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox19.Tag), "'", "''") & "'", True)
                    CheckBox19.Checked = False
                End If
                If CheckBox20.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox20.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox20.Tag), "'", "''") & "'", True)
                    CheckBox20.Checked = False
                End If
                If CheckBox21.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox21.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox21.Tag), "'", "''") & "'", True)
                    CheckBox21.Checked = False
                End If
                If CheckBox22.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox22.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox22.Tag), "'", "''") & "'", True)
                    CheckBox22.Checked = False
                End If
                If CheckBox23.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox23.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox23.Tag), "'", "''") & "'", True)
                    CheckBox23.Checked = False
                End If
                ' This is the last row slot. A ticked box is acted on here even if it is not
                ' visible, because this path checks only Checked, unlike the select-all code.
                If CheckBox24.Checked Then
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCardInfo WHERE PerquisiteCreditCardSummaryId='" & Replace(CStr(CheckBox24.Tag), "'", "''") & "'", True)
                    ClsDLDataManager.executequery("DELETE FROM PerquisiteCreditCard WHERE ID='" & Replace(CStr(CheckBox24.Tag), "'", "''") & "'", True)
                    CheckBox24.Checked = False
                End If
            Else
                Exit Sub
            End If

            ' Reached only after the user confirmed. The reload and the clearing of error markers
            ' follow the same steps as the delete-all path.
            frmCreditCard_Load(sender, e)
            ClearAllErrors()

        End If
    End Sub

    ''' <summary>
    ''' Closes the form without saving or deleting anything in this handler.
    ''' </summary>
    Private Sub cancelButton_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Bound to Click rather than CheckStateChanged, so it runs on a user click but not when code
    ''' sets CheckBoxMain.Checked (in the reset and row handlers). This is what stops an unticked
    ''' row from clearing every other row. By the time Click is raised the box has already toggled,
    ''' so Checked holds the new state.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked Then
            ' Only direct children of Panel2 are scanned, and hidden boxes are skipped, so unused
            ' row slots stay unticked. Each box ticked here raises the shared row handler.
            For Each c As Control In Panel2.Controls
                If TypeOf c Is CheckBox Then
                    If CType(c, CheckBox).Visible = True Then

                        CType(c, CheckBox).Checked = True
                    End If
                End If
            Next
            ' Enabled unconditionally, even if Panel2 holds no visible row boxes.
            resetButton.Enabled = True


        Else
            ' Clears all 24 boxes by name, hidden ones included. Each change raises the row
            ' handler, which disables resetButton once none are ticked.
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
    ''' Shared by all 24 row boxes. It runs for user clicks and for every change made in code,
    ''' including the select-all loop and the resets after deletion.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox1.CheckStateChanged, CheckBox24.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox18.CheckStateChanged
        If CType(sender, CheckBox).Checked Then
        Else

            ' Any unticked row unticks the master box. Because the master box reacts only to
            ' Click, this does not cascade into clearing the other rows.
            CheckBoxMain.Checked = False

        End If
        ' First pass: stops at the first ticked box in Panel2, visible or not, and uses the result
        ' to enable or disable resetButton.
        Dim CHECK As Boolean = False 'reset button check
        Dim AllChecked As Boolean
        For Each c As Control In Panel2.Controls
            If TypeOf c Is CheckBox Then
                If CType(c, CheckBox).Checked = True Then
                    CHECK = True
                    Exit For
                End If
            End If
        Next
        If CHECK Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

        ' Second pass, over visible boxes only. For example, with rows 1 to 3 visible and all
        ' ticked and rows 4 to 24 hidden, AllChecked stays True. If no box is visible, it also
        ' stays True.
        AllChecked = True
        For Each c As Control In Panel2.Controls
            If TypeOf c Is CheckBox Then
                If CType(c, CheckBox).Visible Then
                    If Not CType(c, CheckBox).Checked Then
                        AllChecked = False
                    End If
                End If
            End If
        Next

        ' This handler only ever ticks the master box here; unticking it happens in the first
        ' branch above.
        If AllChecked Then
            CheckBoxMain.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Moves the add-row label, the total label and the four total text boxes onto one line below
    ''' the rows, keeping each control's X position.
    ''' </summary>
    Sub TotalFieldLocation(ByVal pnlHeight As Integer)
        ' pnlHeight is ByVal, so adding the 42-pixel gap does not change the caller's variable.
        ' For example, a height of 300 places all six controls at Y = 342.
        pnlHeight += 42

        Me.AddNewRowLabel.Location = New System.Drawing.Point(Me.AddNewRowLabel.Location.X, pnlHeight)
        Me.totalLabel.Location = New System.Drawing.Point(Me.totalLabel.Location.X, pnlHeight)
        Me.txtAmountSpentTotal.Location = New System.Drawing.Point(Me.txtAmountSpentTotal.Location.X, pnlHeight)
        Me.txtSalaryTotal.Location = New System.Drawing.Point(Me.txtSalaryTotal.Location.X, pnlHeight)
        Me.txtAmoRecTotal.Location = New System.Drawing.Point(Me.txtAmoRecTotal.Location.X, pnlHeight)
        Me.txtTaxablePerquisiteTotal.Location = New System.Drawing.Point(Me.txtTaxablePerquisiteTotal.Location.X, pnlHeight)
    End Sub
End Class

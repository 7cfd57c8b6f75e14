' These handlers save and reset the leave-entitlement detail rows that belong to the parent
' leave-salary record whose ID is held in ParentRefID. SaveData marks each visible YearsOfService
' box mandatory and checks the error providers. It then writes the in-memory detail table and the
' footer total to the database and rebuilds ClientLeaveSalaryBenefitInfo. The reset handler either
' deletes every detail row of the parent (CheckBoxMain ticked) or saves the table first and
' deletes only the rows named by ticked row boxes, then reloads the form. The check-box handlers
' keep CheckBoxMain, CheckBox1 to CheckBox24 and resetButton.Enabled in step, and
' TotalFieldLocation places the total row below the panel.
Imports TelerikData.ClsDataGridSort
Imports System.Data.SqlClient
Imports DataAccessLayer
Partial Public Class frmLeaveEntitledBenefit
    Inherits Telerik.WinControls.UI.RadForm

#Region "Variables"

#End Region

#Region "Functions"

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a single-quoted SQL literal, and turns
    ''' Nothing into an empty string; for example O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return If(value, "").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns True only after the writes and the rebuild succeed. It returns False when the salary
    ''' check fails, when any provider in ErrProv or CompErrProv reports an error, or when an
    ''' exception is caught.
    ''' </summary>
    Public Function SaveData() As Boolean
        SaveData = False
        ' When CheckSalaryPresent returns False nothing is validated or saved, no message is
        ' shown, and SaveData stays False.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then

        Else

            Dim ctl As System.Windows.Forms.Control
            Dim ctlNumber As Integer = 0
            Try

                ' Only visible controls are checked. The digits after "YearsOfService" pick the
                ' provider, so YearsOfService3 uses ErrProv(2); a name whose suffix is not a
                ' number makes CInt throw, which the Catch below reports.
                For Each ctl In Panel2.Controls
                    If ctl.Visible = True Then
                        If ctl.Name.Contains("YearsOfService") Then
                            ctl.Tag = "Mandatory"
                            ctlNumber = CInt(ctl.Name.Replace("YearsOfService", ""))
                            ' Tag is set to "Mandatory" before SetControlerror runs on the box and
                            ' its matching provider. A BlinkRate of 0 keeps that provider's icon
                            ' from blinking.
                            SetControlerror(CType(ctl, Telerik.WinControls.UI.RadTextBox), ErrProv(ctlNumber - 1), False)
                            ErrProv(ctlNumber - 1).BlinkRate = 0
                        End If
                    End If
                Next

                ' Both provider sets are checked before any database call, so a validation error
                ' leaves the database untouched and returns False.
                If ErrorFlag(ErrProv) = True Then
                    Exit Function
                End If

                If ErrorFlag(CompErrProv) = True Then
                    Exit Function
                End If

                ' The database writes happen only once the form has finished loading; otherwise
                ' the detail object is still rebuilt and the success message still appears.
                If IsFormLoaded = True Then
                    ' The select matches no rows, so it only gives SaveDT the table's columns,
                    ' while the rows to store come from the in-memory
                    ' RetirementBenefitLeaveSalaryEntitledDetail table.
                    ClsDLDataManager.SaveDT(ClientLeaveSalaryBenefitInfo.DSClientLeaveSalaryBenefit.Tables("RetirementBenefitLeaveSalaryEntitledDetail"), "SELECT * FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE 1=2", "")
                    ' CheckNumericValue runs on the footer total and the result is stored as
                    ' LeaveDuringServicePeriod, and the computed flag is set to 1 on the parent
                    ' row. The reset of all entries later undoes both values.
                    ClsDLDataManager.executequery("UPDATE RetirementBenefitLeaveSalary SET LeaveDuringServicePeriod=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", IsLeaveDuringServicePeriodComputed=1 WHERE ID='" & SqlText(ParentRefID) & "'", True)

                End If

                ' Replaces the detail object with a new instance built from ParentRefID and the
                ' current user ID, after the writes above have run.
                ClientLeaveSalaryBenefitInfo = New ClsClientBenefitLeaveSalaryEntitledDetail(ParentRefID, My.Settings.gCurrentUserID, False)
                SaveData = True
                ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)

            Catch ex As Exception
                ' Any exception, such as a failed CInt or a database error, is shown to the user
                ' and SaveData stays False. Writes that already ran at 48 are not rolled back
                ' here.
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End Try
        End If
    End Function

#End Region

#Region "Form Control Events"

    ''' <summary>
    ''' The form closes only when SaveData returns True, so a failed validation or save keeps the
    ''' user's entries on screen.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() Then Me.Close()
    End Sub

    ''' <summary>
    ''' CheckBoxMain picks the mode: ticked means every detail row of the parent is deleted,
    ''' unticked means only rows whose check boxes are ticked are deleted.
    ''' </summary>
    Private Sub resetButton_Click(sender As Object, e As EventArgs) Handles resetButton.Click

        If CheckBoxMain.Checked Then
            ' Two confirmations are needed before the full delete, and answering No to either
            ' leaves everything unchanged.
            If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' Removes every detail row of the parent; the next statement puts the parent's
                    ' total back to 0 and clears its computed flag.
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "'", True)
                    ClsDLDataManager.executequery("UPDATE RetirementBenefitLeaveSalary SET LeaveDuringServicePeriod=0, IsLeaveDuringServicePeriodComputed=0 WHERE ID='" & SqlText(ParentRefID) & "'", True)
                    CheckBoxMain.Checked = False
                    ' The form is reloaded from the database and the error providers cleared, so
                    ' the screen matches the emptied data.
                    Call frmDomesticServant_Load(sender, e)
                    Call ClearAllErrors()
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        Else
            ' In this mode only the rows whose check boxes are ticked are deleted, matched by the
            ' text in the YearsOfService box of the same number.
            If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                ' The table is written first, so rows that existed only in memory are stored
                ' before the deletes by name run.
                ClsDLDataManager.SaveDT(ClientLeaveSalaryBenefitInfo.DSClientLeaveSalaryBenefit.Tables("RetirementBenefitLeaveSalaryEntitledDetail"), "SELECT * FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE 1=2", "")

                If CheckBox1.Checked = True Then
                    ' Deletes every detail row of this parent whose PerquisiteName equals the
                    ' YearsOfService1 text. Duplicate names are all removed, and an empty box
                    ' matches rows with an empty name; the box is then unticked. The same pattern
                    ' repeats for boxes 2 to 24, and the parent total is not changed in this
                    ' branch.
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService1.Text) & "'", True)
                    CheckBox1.Checked = False
                End If

                If CheckBox2.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService2.Text) & "'", True)
                    CheckBox2.Checked = False
                End If

                If CheckBox3.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService3.Text) & "'", True)
                    CheckBox3.Checked = False
                End If

                If CheckBox4.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService4.Text) & "'", True)
                    CheckBox4.Checked = False
                End If

                If CheckBox5.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService5.Text) & "'", True)
                    CheckBox5.Checked = False
                End If

                If CheckBox6.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService6.Text) & "'", True)
                    CheckBox6.Checked = False
                End If

                If CheckBox7.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService7.Text) & "'", True)
                    CheckBox7.Checked = False
                End If

                If CheckBox8.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService8.Text) & "'", True)
                    CheckBox8.Checked = False
                End If

                If CheckBox9.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService9.Text) & "'", True)
                    CheckBox9.Checked = False
                End If

                If CheckBox10.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService10.Text) & "'", True)
                    CheckBox10.Checked = False
                End If

                If CheckBox11.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService11.Text) & "'", True)
                    CheckBox11.Checked = False
                End If

                If CheckBox12.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService12.Text) & "'", True)
                    CheckBox12.Checked = False
                End If

                If CheckBox13.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService13.Text) & "'", True)
                    CheckBox13.Checked = False
                End If

                If CheckBox14.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService14.Text) & "'", True)
                    CheckBox14.Checked = False
                End If

                If CheckBox15.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService15.Text) & "'", True)
                    CheckBox15.Checked = False
                End If

                If CheckBox16.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService16.Text) & "'", True)
                    CheckBox16.Checked = False
                End If

                If CheckBox17.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService17.Text) & "'", True)
                    CheckBox17.Checked = False
                End If

                If CheckBox18.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService18.Text) & "'", True)
                    CheckBox18.Checked = False
                End If

                If CheckBox19.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService19.Text) & "'", True)
                    CheckBox19.Checked = False
                End If

                If CheckBox20.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService20.Text) & "'", True)
                    CheckBox20.Checked = False
                End If

                If CheckBox21.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService21.Text) & "'", True)
                    CheckBox21.Checked = False
                End If

                If CheckBox22.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService22.Text) & "'", True)
                    CheckBox22.Checked = False
                End If

                If CheckBox23.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService23.Text) & "'", True)
                    CheckBox23.Checked = False
                End If

                If CheckBox24.Checked = True Then
                    ClsDLDataManager.executequery("DELETE FROM RetirementBenefitLeaveSalaryEntitledDetail WHERE RetirementBenefitLeaveSalaryId='" & SqlText(ParentRefID) & "' AND PerquisiteName='" & SqlText(YearsOfService24.Text) & "'", True)
                    CheckBox24.Checked = False
                End If
            Else
                Exit Sub
            End If
            ' Reloads the form after the selected deletes so the panel shows only the rows that
            ' remain.
            Call frmDomesticServant_Load(sender, e)
            Call ClearAllErrors()
        End If


    End Sub

    ''' <summary>
    ''' Closes without saving, so changes made since the last save are not written.
    ''' </summary>
    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Bound to Click rather than CheckStateChanged. It runs only when the user clicks the box, not
    ''' when code sets CheckBoxMain, as the row handler below does.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked = True Then
            Dim ctl As System.Windows.Forms.Control
            ' Ticks only the visible check boxes in Panel2. Each change fires the row handler,
            ' which keeps resetButton enabled.
            For Each ctl In Panel2.Controls
                If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                    If CType(ctl, System.Windows.Forms.CheckBox).Visible = True Then
                        CType(ctl, System.Windows.Forms.CheckBox).Checked = True
                    End If
                End If
            Next
            resetButton.Enabled = True
        Else

            ' Unticking clears all 24 row boxes by name, hidden ones included, and each change
            ' again runs the row handler.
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
    ''' Runs whenever any of CheckBox1 to CheckBox24 changes state, whether the user or code made
    ''' the change, including the mass changes above and the reset handler's unticking.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox1.CheckStateChanged, CheckBox24.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox18.CheckStateChanged
        ' Any unticked row clears CheckBoxMain. Since the CheckBoxMain handler listens to Click,
        ' this does not cascade into unticking the other rows.
        If CType(sender, System.Windows.Forms.CheckBox).Checked = False Then
            CheckBoxMain.Checked = False
        End If
        Dim Checked As Boolean = False
        Dim ctl As System.Windows.Forms.Control
        ' resetButton is enabled when any check box in Panel2 is ticked, hidden or not, and
        ' disabled when none are.
        For Each ctl In Panel2.Controls
            If TypeOf ctl Is System.Windows.Forms.CheckBox Then
                If CType(ctl, System.Windows.Forms.CheckBox).Checked Then
                    Checked = True
                    Exit For
                End If
            End If
        Next

        If Checked Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

        ' CheckBoxMain is ticked once every visible check box in Panel2 is ticked. For example,
        ' with five visible rows, ticking the fifth after the other four ticks it. With no visible
        ' check boxes, status stays True, so CheckBoxMain is ticked as well.
        Dim status As Boolean = True
        For Each ctl1 As System.Windows.Forms.Control In Panel2.Controls
            If TypeOf ctl1 Is System.Windows.Forms.CheckBox Then
                If CType(ctl1, System.Windows.Forms.CheckBox).Visible Then
                    If CType(ctl1, System.Windows.Forms.CheckBox).Checked = False Then
                        status = False
                    End If
                End If
            End If
        Next
        If status = True Then
            CheckBoxMain.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' All five footer controls share one Y: pnlHeight plus 27 plus half of Panel2's Y. For
    ''' example, pnlHeight 200 and Panel2.Y 40 give 247. With Panel2.Y 41 the sum is 247.5, which
    ''' CInt rounds to the even value 248. The X positions are fixed.
    ''' </summary>
    Public Sub TotalFieldLocation(ByVal pnlHeight As Integer)

        pnlHeight = pnlHeight + 27
        Me.AddNewRowLabel.Location = New Point(4, CInt(Me.Panel2.Location.Y / 2 + pnlHeight))
        Me.totalLabel.Location = New Point(203, CInt(Me.Panel2.Location.Y / 2 + pnlHeight))
        Me.LeaveEntitledPerYearTotal.Location = New Point(246, CInt(Me.Panel2.Location.Y / 2 + pnlHeight))
        Me.EligibleentitlementofleaveTotal.Location = New Point(379, CInt(Me.Panel2.Location.Y / 2 + pnlHeight))
        Me.txtTaxablePerquisiteTotal.Location = New Point(510, CInt(Me.Panel2.Location.Y / 2 + pnlHeight))
    End Sub

#End Region

End Class

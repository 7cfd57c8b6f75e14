' Handles saving, resetting and row selection for the motor car perquisite form, as part of the
' partial class frmMotorCarPerquisite. The save path writes the in-memory PerquisiteCar table back
' to the database. It then stamps the PerquisiteCarSummary row for the current salary with the
' total taken from the 24 TP boxes. The reset path has two modes. With the main checkbox ticked it
' removes every car row and zeroes the summary; otherwise it deletes only the rows whose checkbox
' is ticked and reloads the form. The checkbox handlers keep CheckBoxMain and resetButton.Enabled
' in step with the row checkboxes in Panel2. Option Compare Text makes plain string comparisons
' here, such as the Action checks, ignore case.
Option Compare Text

#Region "NameSpace Referred "

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Imports System.Data.SqlClient
Imports System.Data.OleDb

#End Region


''' <summary>
''' Class Name : frmMotorCarPerquisite
'''
''' Function / Utility : Motor Car ,perquisite Details.
''' </summary>
''' <remarks></remarks>
Partial Public Class frmMotorCarPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Procedures"

    ''' <summary>Time stamp that starts a line of the error log.</summary>
    Private ReadOnly Property CurDateTime As String
        Get
            ' The "/" and ":" in this custom format are the current culture's date and time
            ' separators, so the marks in the stamp follow the machine's culture rather than being
            ' fixed characters.
            Return DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
        End Get
    End Property

    ''' <summary>Writes an error line to the program's text log (Errorlog\Importerrorlog.txt).</summary>
    Private Sub WriteToTextFile(ByVal stamp As String, ByVal message As String)
        ' The stamp and message are joined with no separator, so a caller that wants a space
        ' between them must include it in one of the arguments.
        clsloggerDAL.Clslogger.LogInfo(stamp & message)
    End Sub

    ''' <summary>
    ''' Recomputes the total from all 24 TP boxes, each passed through CheckNumericValue so blank or
    ''' non-numeric text counts as 0. For example "1200", "" and "abc" in the first three boxes,
    ''' with the rest blank, gives 1200 + 0 + 0 = 1200, written back as "1200" by the implicit
    ''' Double-to-text conversion. SaveData stores whatever the total box holds, so the stored total
    ''' is current only if this has run after the last TP edit.
    ''' </summary>
    Public Sub DomesticServantSumFunc()
        txtTaxablePerquisiteTotal.Text = CheckNumericValue(txtTP1.Text) + CheckNumericValue(txtTP2.Text) + CheckNumericValue(txtTP3.Text) + CheckNumericValue(txtTP4.Text) + CheckNumericValue(txtTP5.Text) + CheckNumericValue(txtTP6.Text) + CheckNumericValue(txtTP7.Text) + CheckNumericValue(txtTP8.Text) + CheckNumericValue(txtTP9.Text) + CheckNumericValue(txtTP10.Text) + CheckNumericValue(txtTP11.Text) + CheckNumericValue(txtTP12.Text) + CheckNumericValue(txtTP13.Text) + CheckNumericValue(txtTP14.Text) + CheckNumericValue(txtTP15.Text) + CheckNumericValue(txtTP16.Text) + CheckNumericValue(txtTP17.Text) + CheckNumericValue(txtTP18.Text) + CheckNumericValue(txtTP19.Text) + CheckNumericValue(txtTP20.Text) + CheckNumericValue(txtTP21.Text) + CheckNumericValue(txtTP22.Text) + CheckNumericValue(txtTP23.Text) + CheckNumericValue(txtTP24.Text)
    End Sub

    ''' <summary>
    ''' strValue is untyped, so any object can be passed. IsNumeric judges it by the current
    ''' culture's number rules, and numeric input is converted to Double on return. Anything else,
    ''' such as empty text, letters or Nothing, becomes 0. IIf evaluates both branches, which does
    ''' no harm here because neither has side effects.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue) As Double
        CheckNumericValue = IIf(IsNumeric(strValue) = True, strValue, 0)
    End Function

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a '...' SQL literal, e.g. it's
    ''' becomes it''s. Convert.ToString turns Nothing into an empty string, so a missing id yields
    ''' '' in the query rather than an exception.
    ''' </summary>
    Private Function SqlValue(ByVal value As Object) As String
        SqlValue = Convert.ToString(value).Replace("'", "''")
    End Function

#End Region

#Region "Enable / Disable The Controls"

    ''' <summary>
    ''' Only "Enabled" and "Disabled" act, with case ignored under Option Compare Text; any other
    ''' Action leaves the box as it was. DoEvents then processes pending window messages so the new
    ''' state and back colour repaint at once, which also lets other queued events run inside this
    ''' call.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            CType(obj, Control).Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            CType(obj, Control).Enabled = False
            obj.BackColor = Color.LightGray
        End If
        Application.DoEvents()
    End Sub

#End Region

#Region " Save Data Function "

    ''' <summary>
    ''' Returns True only after the writes have run, or been skipped because the form is not loaded,
    ''' and the success message has been shown. Every early exit and any exception leave it False.
    ''' save_grid_changes_and_exit relies on this result to decide whether to close.
    ''' </summary>
    Public Function SaveData() As Boolean

        SaveData = False

        ' With no salary record for SalaryObject.Salaryid the save stops with False and no
        ' message, before anything is written, so the form stays open.
        If ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then Exit Function
        Try

            ' A missing details object also exits with False and shows no message.
            If Not MotorCarPerquisiteDetails Is Nothing Then
                ' When IsFormLoaded is False nothing is written, yet execution still falls through
                ' to set True and report success.
                If IsFormLoaded = True Then
                    ' The WHERE 1=2 query matches no rows, so it only supplies PerquisiteCar's
                    ' column layout to SaveDT; the rows written come from the in-memory table. Car
                    ' rows are saved before the summary, so an exception here skips the summary
                    ' update and goes straight to the Catch.
                    ClsDLDataManager.SaveDT(MotorCarPerquisiteDetails.DSMotorCarPerquisite.Tables("PerquisiteCar"), "SELECT * FROM PerquisiteCar WHERE 1=2", "")

                    ' The total box goes through CheckNumericValue, so non-numeric text is stored
                    ' as 0. The summary row is matched by the salary id, while the car rows are
                    ' keyed elsewhere by ParentRefID.
                    ClsDLDataManager.executequery("UPDATE PerquisiteCarSummary SET TaxablePerquisites=" & CheckNumericValue(txtTaxablePerquisiteTotal.Text) & ", IsPerquisiteComputed=1, IsYearly=0 WHERE ParentRefId='" & SqlValue(SalaryObject.Salaryid) & "'", True)
                End If
            Else
                Exit Function
            End If


            SaveData = True

            ''**** Coding Call For Show Message Funciton
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)

        Catch ex As Exception
            ''**** Coding Call For Show Message Funciton
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
        ' Any exception has already been reported by the Catch before this point; SaveData is True
        ' here only if the success path was reached.
        Return SaveData
    End Function
    ''' <summary>
    ''' Closes only on a successful save; a False result keeps the user's edits on screen.
    ''' </summary>
    Private Sub save_grid_changes_and_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_grid_changes_and_exit.Click
        If SaveData() = True Then Me.Close()
    End Sub


#End Region

#Region " Reset Function "

    ''' <summary>
    ''' CheckBoxMain picks the mode. Ticked means removing every car row for this summary and
    ''' zeroing the summary after two confirmations. Unticked means saving the grid, then deleting
    ''' only the rows whose checkbox is ticked.
    ''' </summary>
    Private Sub resetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles resetButton.Click
        If CheckBoxMain.Checked = True Then
                ' Nothing is deleted unless both prompts are answered Yes.
                If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    If ShowMessage("All corresponding data will also be deleted are you sure?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                        ' Info rows go first because the subquery finds them through
                        ' PerquisiteCar; deleting the car rows first would leave the info rows
                        ' with nothing to match. Car rows are matched by ParentRefID, while the
                        ' summary update below matches on SalaryObject.Salaryid.
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId IN(SELECT ID FROM PerquisiteCar WHERE PerquisiteCarSummaryId='" & SqlValue(ParentRefID) & "')", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE PerquisiteCarSummaryId='" & SqlValue(ParentRefID) & "'", True)
                        ' Zeroes the amounts and clears both flags so the summary no longer
                        ' carries any computed perquisite.
                        ClsDLDataManager.executequery("UPDATE PerquisiteCarSummary SET ExpenseByEmployer=0, AmountReceivedFromEmployee=0, TaxablePerquisites=0, IsPerquisiteComputed=0, IsYearly=0 WHERE ParentRefId='" & SqlValue(SalaryObject.Salaryid) & "'", True)
                        ' Setting Checked in code does not raise Click, so
                        ' CheckBoxMain_CheckStateChanged does not run here. The row boxes keep
                        ' their state as the form closes.
                        CheckBoxMain.Checked = False
                        Me.Close()
                    End If
                End If
            Else
                If ShowMessage("Do you want to delete all blank entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' Writes the in-memory PerquisiteCar table first, so edits made since the last
                    ' save are stored before the ticked rows are removed by their ids.
                    ClsDLDataManager.SaveDT(MotorCarPerquisiteDetails.DSMotorCarPerquisite.Tables("PerquisiteCar"), "SELECT * FROM PerquisiteCar WHERE 1=2", "")
                    If CheckBox1.Checked Then
                        ' For each ticked row, the info rows are matched by the car row ID kept in
                        ' the checkbox Tag (the ID the info form saves them under), then the car
                        ' row is matched by that ID. The blocks for rows 2 to 24 follow the same
                        ' pattern.
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox1.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox1.Tag) & "'", True)
                        ' Unticking in code raises CheckStateChanged, so the shared handler runs
                        ' for each processed row and keeps CheckBoxMain and resetButton current as
                        ' the blocks proceed.
                        CheckBox1.Checked = False
                    End If
                    If CheckBox2.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox2.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox2.Tag) & "'", True)
                        CheckBox2.Checked = False
                    End If
                    If CheckBox3.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox3.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox3.Tag) & "'", True)
                        CheckBox3.Checked = False
                    End If
                    If CheckBox4.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox4.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox4.Tag) & "'", True)
                        CheckBox4.Checked = False
                    End If
                    If CheckBox5.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox5.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox5.Tag) & "'", True)
                        CheckBox5.Checked = False
                    End If
                    If CheckBox6.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox6.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox6.Tag) & "'", True)
                        CheckBox6.Checked = False
                    End If
                    If CheckBox7.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox7.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox7.Tag) & "'", True)
                        CheckBox7.Checked = False
                    End If
                    If CheckBox8.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox8.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox8.Tag) & "'", True)
                        CheckBox8.Checked = False
                    End If
                    If CheckBox9.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox9.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox9.Tag) & "'", True)
                        CheckBox9.Checked = False
                    End If
                    If CheckBox10.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox10.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox10.Tag) & "'", True)
                        CheckBox10.Checked = False
                    End If
                    If CheckBox11.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox11.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox11.Tag) & "'", True)
                        CheckBox11.Checked = False
                    End If
                    If CheckBox12.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox12.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox12.Tag) & "'", True)
                        CheckBox12.Checked = False
                    End If
                    If CheckBox13.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox13.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox13.Tag) & "'", True)
                        CheckBox13.Checked = False
                    End If
                    If CheckBox14.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox14.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox14.Tag) & "'", True)
                        CheckBox14.Checked = False
                    End If
                    If CheckBox15.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox15.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox15.Tag) & "'", True)
                        CheckBox15.Checked = False
                    End If
                    If CheckBox16.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox16.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox16.Tag) & "'", True)
                        CheckBox16.Checked = False
                    End If
                    If CheckBox17.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox17.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox17.Tag) & "'", True)
                        CheckBox17.Checked = False
                    End If
                    If CheckBox18.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox18.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox18.Tag) & "'", True)
                        CheckBox18.Checked = False
                    End If
                    If CheckBox19.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox19.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox19.Tag) & "'", True)
                        CheckBox19.Checked = False
                    End If
                    If CheckBox20.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox20.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox20.Tag) & "'", True)
                        CheckBox20.Checked = False
                    End If
                    If CheckBox21.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox21.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox21.Tag) & "'", True)
                        CheckBox21.Checked = False
                    End If
                    If CheckBox22.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox22.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox22.Tag) & "'", True)
                        CheckBox22.Checked = False
                    End If
                    If CheckBox23.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox23.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox23.Tag) & "'", True)
                        CheckBox23.Checked = False
                    End If
                    If CheckBox24.Checked Then
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCarInfo WHERE PerquisiteCarInfoId='" & SqlValue(CheckBox24.Tag) & "'", True)
                        ClsDLDataManager.executequery("DELETE FROM PerquisiteCar WHERE ID='" & SqlValue(CheckBox24.Tag) & "'", True)
                        ' Once the last ticked row is cleared, the shared handler disables
                        ' resetButton unless some other CheckBox in Panel2 is still ticked.
                        CheckBox24.Checked = False
                    End If
                    ' The load handler runs only after the user confirmed the deletion.
                    Call frmMotorCar_Load(sender, e)
                End If
            End If
    End Sub

#End Region

#Region "Cancel Function"

    ''' <summary>
    ''' Closes without saving; nothing in this handler writes pending edits.
    ''' </summary>
    Private Sub cancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

#End Region

#Region "Select All Check Box Checked"

    ''' <summary>
    ''' Despite its name this runs on Click, so setting CheckBoxMain.Checked from code, as the
    ''' shared handler and the reset do, does not trigger it.
    ''' </summary>
    Private Sub CheckBoxMain_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMain.Click
        If CheckBoxMain.Checked Then
            ' Ticks every visible CheckBox in Panel2, not only the 24 numbered ones, and leaves
            ' hidden rows unticked so a blank-entry reset skips them. Each tick raises the shared
            ' CheckStateChanged handler.
            For Each ctl As Control In Panel2.Controls
                If TypeOf ctl Is CheckBox Then
                    If (CType(ctl, CheckBox).Visible = True) Then
                        CType(ctl, CheckBox).Checked = True
                    End If
                End If
            Next
            resetButton.Enabled = True
        Else
            ' Unticking goes through all 24 boxes by name, visible or not. Each change that alters
            ' a box's state also runs the shared handler, which finds CheckBoxMain already
            ' unticked.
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

#End Region

#Region "Checked State Change"

    Private Sub CheckBox1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox17.CheckStateChanged, CheckBox18.CheckStateChanged, CheckBox19.CheckStateChanged, CheckBox20.CheckStateChanged, CheckBox21.CheckStateChanged, CheckBox22.CheckStateChanged, CheckBox23.CheckStateChanged, CheckBox24.CheckStateChanged
        ' Any row being unticked clears CheckBoxMain, since the rows are no longer all ticked.
        If CType(sender, CheckBox).Checked = False Then
            CheckBoxMain.Checked = False
        End If

        ' Scans every CheckBox in Panel2, visible or hidden, and enables reset if at least one is
        ' ticked.
        Dim blnvalue As Boolean = False

        For Each ctl As Control In Panel2.Controls
            If TypeOf ctl Is CheckBox Then
                If CType(ctl, CheckBox).Checked Then
                    blnvalue = True
                    Exit For
                End If
            End If
        Next

        If blnvalue Then
            resetButton.Enabled = True
        Else
            resetButton.Enabled = False
        End If

        ' The all-ticked test counts only visible boxes and skips any whose name contains
        ' ChkIsRailAir. String.Contains matches case-sensitively and is unaffected by Option
        ' Compare Text. With no qualifying visible box, allchk stays True and CheckBoxMain is
        ' ticked.
        Dim allchk As Boolean = True
        For Each ctl As Control In Panel2.Controls
            If TypeOf ctl Is CheckBox Then
                If CType(ctl, CheckBox).Visible = True And Not ctl.Name.Contains("ChkIsRailAir") Then
                    If CType(ctl, CheckBox).Checked = False Then
                        allchk = False
                    End If
                End If
            End If
        Next
        ' Ticking CheckBoxMain here does not raise its Click handler, so the row boxes are not
        ' changed a second time.
        If allchk Then
            CheckBoxMain.Checked = True
        End If
    End Sub
#End Region

#Region "Check Box Reset Button Enabled[2]"

    ''' <summary>
    ''' CheckBox2 also raises the shared handler above, so both run on each change. Whichever runs
    ''' last decides resetButton.Enabled; when CheckBox2 is unticked this one defers to the shared handler.
    ''' </summary>
    Private Sub CheckBox2_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckStateChanged
        ' Ticking enables reset at once. Unticking reruns the shared handler, which recomputes
        ' from all of Panel2, so reset stays enabled while any other box is ticked.
        If CheckBox2.Checked = True Then
            resetButton.Enabled = True
        Else
            Call CheckBox1_CheckStateChanged(sender, e)
        End If
    End Sub

#End Region

#Region "Check Box Reset Button Enabled [3]"

    ''' <summary>
    ''' CheckBox3 also raises the shared handler, and this one defers to it when CheckBox3 is
    ''' unticked.
    ''' </summary>
    Private Sub CheckBox3_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckStateChanged
        ' Same rule as the CheckBox2 handler, applied to CheckBox3.
        If CheckBox3.Checked = True Then
            resetButton.Enabled = True
        Else
            Call CheckBox1_CheckStateChanged(sender, e)
        End If
    End Sub

#End Region

#Region "Check Box Reset Button Enabled [4]"

    ''' <summary>
    ''' CheckBox4 also raises the shared handler, and this one defers to it when CheckBox4 is
    ''' unticked.
    ''' </summary>
    Private Sub CheckBox4_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckStateChanged
        ' Same rule as the CheckBox2 handler, applied to CheckBox4.
        If CheckBox4.Checked = True Then
            resetButton.Enabled = True
        Else
            Call CheckBox1_CheckStateChanged(sender, e)
        End If
    End Sub

#End Region

#Region "Check Box Reset Button Enabled [5]"

    ''' <summary>
    ''' CheckBox5 also raises the shared handler, and this one defers to it when CheckBox5 is
    ''' unticked.
    ''' </summary>
    Private Sub CheckBox5_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckStateChanged
        ' Same rule as the CheckBox2 handler, applied to CheckBox5. Boxes 6 to 24 have no handler
        ' of this kind and rely on the shared handler alone.
        If CheckBox5.Checked = True Then
            resetButton.Enabled = True
        Else
            Call CheckBox1_CheckStateChanged(sender, e)
        End If
    End Sub
#End Region


End Class

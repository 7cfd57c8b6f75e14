' Loads the motor car perquisite form and fills its fixed set of numbered rows from a
' ClsClientMotorCarPerquisiteDetails2021 object built for ParentRefID and the current user. The
' Load handler marks the form as not loaded, runs the fill, marks it loaded, and then positions
' the totals from Panel2's height, so the fill finishes before TotalFieldLocation runs. The fill
' first unchecks and hides the panel's controls. It then writes each row's name, value and record
' id, and then calls DomesticServantSumFunc and NumberOfPanelsLoader. KeyDown handles Escape and
' Alt+A, and SetControlErr flags a recovered amount that exceeds its input amount.
Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class frmMotorCarPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmMotorCar_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        Me.Text = "Motor car"
        ' IsFormLoaded stays False for the whole fill below and turns True only after the fill
        ' returns. Because the fill catches its own exceptions, it turns True even after a failed
        ' fill, so any check of it during the fill sees False.
        IsFormLoaded = False
        ' KeyPreview lets the form's KeyDown handler see Escape and Alt+A before the focused
        ' control receives them.
        Me.KeyPreview = True
        Counter = 0

        InterestFreeConcessionalLoanFilll()
        IsFormLoaded = True

        ' This runs after the fill and after IsFormLoaded is set, so it uses Panel2's height as it
        ' stands once all rows have been written.
        TotalFieldLocation(Panel2.Height)
    End Sub

    Private Sub frmMotorCar_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' e.Alt And (...) combines two Booleans, so it is True only when Alt is held together with
        ' A. The link handler is called with Nothing for its event arguments, so on this path it
        ' receives no click details.
        If e.Alt And (e.KeyCode = Keys.A) Then
            AddNewRowLabel_LinkClicked(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the panel from scratch on every call: all checkboxes are cleared, every visible
    ''' control is hidden, and a fresh details object replaces the previous one before any row is
    ''' written. Row n reads index n-1 from the details object, so row 1 reads index 0 and row 24
    ''' reads index 23.
    ''' </summary>
    Public Sub InterestFreeConcessionalLoanFilll()
        Try
            ' Checkboxes are unchecked in a separate pass that ignores visibility, so hidden
            ' checkboxes are reset too; the next pass touches only controls that are currently
            ' visible.
            For Each ctrl As Control In Panel2.Controls
                If TypeOf ctrl Is CheckBox Then DirectCast(ctrl, CheckBox).Checked = False
            Next

            For Each ctrl As Control In Panel2.Controls
                If ctrl.Visible = True Then 'skips hidden label
                    ' Only RadTextBox text is blanked; visible labels and other controls keep
                    ' their text but are still hidden. Text boxes that were already hidden keep
                    ' whatever text they had.
                    If TypeOf ctrl Is RadTextBox Then
                        ctrl.Text = ""
                    End If
                    ' Every control that is visible at this point ends up hidden, and nothing
                    ' later in this method sets Visible back to True.
                    ctrl.Visible = False
                End If

            Next


            ' This replaces the shared MotorCarPerquisiteDetails field, so other methods of the
            ' form that read it afterward see only this latest load.
            MotorCarPerquisiteDetails = New ClsClientMotorCarPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID)


            ' Each row follows the same pattern. NOP shows the name and txtTP shows the monthly
            ' value. CheckBox and MI both carry the same unique record id in Tag, so the row's
            ' record can be identified from either control. Finally, txtTP is passed to
            ' EnableDisableControl with "Disabled".
            NOP1.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(0)
            txtTP1.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(0)
            CheckBox1.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(0)
            MI1.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(0)
            EnableDisableControl(txtTP1, "Disabled")
            NOP2.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(1)
            txtTP2.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(1)
            CheckBox2.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(1)
            MI2.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(1)
            EnableDisableControl(txtTP2, "Disabled")
            NOP3.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(2)
            txtTP3.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(2)
            CheckBox3.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(2)
            MI3.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(2)
            EnableDisableControl(txtTP3, "Disabled")
            NOP4.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(3)
            txtTP4.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(3)
            CheckBox4.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(3)
            MI4.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(3)
            EnableDisableControl(txtTP4, "Disabled")
            NOP5.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(4)
            txtTP5.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(4)
            CheckBox5.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(4)
            MI5.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(4)
            EnableDisableControl(txtTP5, "Disabled")
            NOP6.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(5)
            txtTP6.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(5)
            CheckBox6.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(5)
            MI6.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(5)
            EnableDisableControl(txtTP6, "Disabled")
            NOP7.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(6)
            txtTP7.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(6)
            CheckBox7.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(6)
            MI7.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(6)
            EnableDisableControl(txtTP7, "Disabled")
            NOP8.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(7)
            txtTP8.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(7)
            CheckBox8.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(7)
            MI8.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(7)
            EnableDisableControl(txtTP8, "Disabled")
            NOP9.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(8)
            txtTP9.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(8)
            CheckBox9.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(8)
            MI9.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(8)
            EnableDisableControl(txtTP9, "Disabled")
            NOP10.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(9)
            txtTP10.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(9)
            CheckBox10.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(9)
            MI10.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(9)
            EnableDisableControl(txtTP10, "Disabled")
            NOP11.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(10)
            txtTP11.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(10)
            CheckBox11.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(10)
            MI11.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(10)
            EnableDisableControl(txtTP11, "Disabled")
            NOP12.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(11)
            txtTP12.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(11)
            CheckBox12.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(11)
            MI12.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(11)
            EnableDisableControl(txtTP12, "Disabled")
            NOP13.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(12)
            txtTP13.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(12)
            CheckBox13.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(12)
            MI13.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(12)
            EnableDisableControl(txtTP13, "Disabled")
            NOP14.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(13)
            txtTP14.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(13)
            CheckBox14.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(13)
            MI14.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(13)
            EnableDisableControl(txtTP14, "Disabled")
            NOP15.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(14)
            txtTP15.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(14)
            CheckBox15.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(14)
            MI15.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(14)
            EnableDisableControl(txtTP15, "Disabled")
            NOP16.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(15)
            txtTP16.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(15)
            ' From row 16 onward (index 15 and up), each row also has a TERP box holding
            ' EmpRecoveredPerquisiteValue, which is disabled like txtTP. Rows 1 to 15 get no
            ' recovered value written.
            TERP16.Text = MotorCarPerquisiteDetails.EmpRecoveredPerquisiteValue(15)
            CheckBox16.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(15)
            MI16.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(15)
            EnableDisableControl(txtTP16, "Disabled")
            EnableDisableControl(TERP16, "Disabled")
            NOP17.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(16)
            txtTP17.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(16)
            TERP17.Text = MotorCarPerquisiteDetails.EmpRecoveredPerquisiteValue(16)
            CheckBox17.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(16)
            MI17.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(16)
            EnableDisableControl(txtTP17, "Disabled")
            EnableDisableControl(TERP17, "Disabled")
            NOP18.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(17)
            txtTP18.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(17)
            TERP18.Text = MotorCarPerquisiteDetails.EmpRecoveredPerquisiteValue(17)
            CheckBox18.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(17)
            MI18.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(17)
            EnableDisableControl(txtTP18, "Disabled")
            EnableDisableControl(TERP18, "Disabled")

            NOP19.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(18)
            txtTP19.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(18)
            TERP19.Text = MotorCarPerquisiteDetails.EmpRecoveredPerquisiteValue(18)
            CheckBox19.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(18)
            MI19.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(18)
            EnableDisableControl(txtTP19, "Disabled")
            EnableDisableControl(TERP19, "Disabled")

            NOP20.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(19)
            txtTP20.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(19)
            TERP20.Text = MotorCarPerquisiteDetails.EmpRecoveredPerquisiteValue(19)
            CheckBox20.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(19)
            MI20.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(19)
            EnableDisableControl(txtTP20, "Disabled")
            EnableDisableControl(TERP20, "Disabled")

            NOP21.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(20)
            txtTP21.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(20)
            TERP21.Text = MotorCarPerquisiteDetails.EmpRecoveredPerquisiteValue(20)
            CheckBox21.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(20)
            MI21.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(20)
            EnableDisableControl(txtTP21, "Disabled")
            EnableDisableControl(TERP21, "Disabled")

            NOP22.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(21)
            txtTP22.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(21)
            TERP22.Text = MotorCarPerquisiteDetails.EmpRecoveredPerquisiteValue(21)
            CheckBox22.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(21)
            MI22.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(21)
            EnableDisableControl(txtTP22, "Disabled")
            EnableDisableControl(TERP22, "Disabled")

            NOP23.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(22)
            txtTP23.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(22)
            TERP23.Text = MotorCarPerquisiteDetails.EmpRecoveredPerquisiteValue(22)
            CheckBox23.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(22)
            MI23.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(22)
            EnableDisableControl(txtTP23, "Disabled")
            EnableDisableControl(TERP23, "Disabled")

            ' Row 24 is the last row filled, so index 23 is the highest index this method reads
            ' from the details object.
            NOP24.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteName(23)
            txtTP24.Text = MotorCarPerquisiteDetails.MonthlyPerquisiteValue(23)
            TERP24.Text = MotorCarPerquisiteDetails.EmpRecoveredPerquisiteValue(23)
            CheckBox24.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(23)
            MI24.Tag = MotorCarPerquisiteDetails.PerquisiteMotorCarUniqID(23)
            EnableDisableControl(txtTP24, "Disabled")
            EnableDisableControl(TERP24, "Disabled")


            ' This runs only after all 24 rows are written, so it sees the values just loaded. If
            ' any earlier row throws, neither this call nor NumberOfPanelsLoader runs.
            DomesticServantSumFunc()

            ' This is the final step of a fill that completed without an exception.
            NumberOfPanelsLoader()

        Catch ex As Exception
            ' Errors are logged with their message, shown to the user, and are not rethrown. If row k throws,
            ' rows before k stay filled, later rows stay blank, and the form stays open.
            WriteToTextFile(CurDateTime, " InterestFreeConcessionalLoanFilll : - " & ex.Message())
            ShowMessage("Motor car details could not be loaded completely. " & ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Sets an error on xObjExemp when its numeric value exceeds xObjInput's, and clears it
    ''' otherwise, so equal amounts pass. Both texts go through CheckNumericValue before the
    ''' comparison. For example, input 5000 with recovered 6000 gives 6000 &gt; 5000, so the error
    ''' is set, while 5000 and 5000 clears it. No return value is assigned, so callers get the
    ''' Boolean default False either way, and the outcome is visible only through ErrProv.
    ''' </summary>
    Public Function SetControlErr(ByRef xObjInput As RadTextBox, ByRef xObjExemp As RadTextBox, ByRef ErrProv As ErrorProvider) As Boolean
        If CheckNumericValue(xObjExemp.Text) > CheckNumericValue(xObjInput.Text) Then
            ErrProv.SetError(xObjExemp, "Amount Recovered must be less than Salary Provided to Servant.")
        Else
            ' Setting an empty message removes any earlier error icon for this box, so a corrected
            ' amount clears the warning.
            ErrProv.SetError(xObjExemp, "")
        End If
    End Function

End Class

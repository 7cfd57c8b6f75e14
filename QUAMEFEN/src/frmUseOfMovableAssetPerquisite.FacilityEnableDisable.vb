' Option Compare Text makes the = string tests in this file case-insensitive. This part of the
' form handles 24 numbered rows of asset-perquisite fields, each with a NOP box, a facility
' dropdown and salary, amount-received and rent-paid boxes. On Shown, each row's NOPn and
' txtAmoRecn boxes are tied to slot n-1 of the ErrProv and CompErrProv arrays, and ClearAllErrors
' later finds those slots from the digits in the control names. The shared Counter field holds a
' zero-based row index: NumberOfPanelsLoader sets it from the filled NOP boxes, and the add-row
' link adds one to it. Both then hand off to AddNewLinerFunc. The facility dropdown handlers
' switch each row's boxes on or off, then call that row's txtSalaryN_TextChanged, and IsFormLoaded
' controls whether messages appear.
Option Compare Text
Imports QUAMEFEN.modCommon
Imports QUAMEFEN.modCommonFormView
Partial Public Class frmUseOfMovableAssetPerquisite
   Inherits Telerik.WinControls.UI.RadForm

   ''' <summary>
   ''' Sets Counter to the zero-based index of the highest-numbered NOP box that has text, then
   ''' calls AddNewLinerFunc. Every test runs in order and later matches overwrite earlier ones, so
   ''' blank gaps do not stop the scan. For example, if NOP1 and NOP3 hold text and NOP2 is blank,
   ''' Counter ends at 2. If every NOP box is empty, Counter is never assigned and keeps whatever
   ''' value it had before the call.
   ''' </summary>
   Public Sub NumberOfPanelsLoader()
      ' The test compares against the empty string only, so a box holding just spaces still counts
      ' as filled.
      If Not NOP1.Text = "" Then
         Counter = 0
      End If
      If Not NOP2.Text = "" Then
         Counter = 1
      End If
      If Not NOP3.Text = "" Then
         Counter = 2
      End If
      If Not NOP4.Text = "" Then
         Counter = 3
      End If
      If Not NOP5.Text = "" Then
         Counter = 4
      End If
      If Not NOP6.Text = "" Then
         Counter = 5
      End If
      If Not NOP7.Text = "" Then
         Counter = 6
      End If
      If Not NOP8.Text = "" Then
         Counter = 7
      End If
      If Not NOP9.Text = "" Then
         Counter = 8
      End If
      If Not NOP10.Text = "" Then
         Counter = 9
      End If
      If Not NOP11.Text = "" Then
         Counter = 10
      End If
      If Not NOP12.Text = "" Then
         Counter = 11
      End If
      If Not NOP13.Text = "" Then
         Counter = 12
      End If
      If Not NOP14.Text = "" Then
         Counter = 13
      End If
      If Not NOP15.Text = "" Then
         Counter = 14
      End If
      If Not NOP16.Text = "" Then
         Counter = 15
      End If
      If Not NOP17.Text = "" Then
         Counter = 16
      End If
      If Not NOP18.Text = "" Then
         Counter = 17
      End If
      If Not NOP19.Text = "" Then
         Counter = 18
      End If
      If Not NOP20.Text = "" Then
         Counter = 19
      End If
      If Not NOP21.Text = "" Then
         Counter = 20
      End If
      If Not NOP22.Text = "" Then
         Counter = 21
      End If
      If Not NOP23.Text = "" Then
         Counter = 22
      End If
      If Not NOP24.Text = "" Then
         Counter = 23
      End If
      ' AddNewLinerFunc reads the Counter value worked out by the scan above, so this call must
      ' come after all 24 tests.
      AddNewLinerFunc()
   End Sub

   ''' <summary>
   ''' Adds one to the zero-based Counter before calling AddNewLinerFunc, so each click moves on by
   ''' one row. The Alt+A shortcut in KeyDown also comes here and passes Nothing for e, so this
   ''' handler must never read its event arguments.
   ''' </summary>
   Private Sub AddNewRowLabel_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles AddNewRowLabel.LinkClicked
      Counter = Counter + 1
      AddNewLinerFunc()
   End Sub
   ''' <summary>
   ''' Removes error marks from the form. First it calls modCommon.ClearError on the whole ErrProv
   ''' array. Then, for each visible control directly inside Panel2, it recovers the row number from
   ''' the control name. It marks each NOP box as Mandatory again through its Tag, clears the error
   ''' on that row's provider and sets its blink rate to zero. Hidden rows are skipped, so their Tag
   ''' and provider state stay as they were.
   ''' </summary>
   Sub ClearAllErrors()
      modCommon.ClearError(ErrProv)
      Dim num As Integer = 0
      For Each CO As Control In Panel2.Controls
         If CO.Visible = True Then
            If CO.Name.Contains("NOP") Then
               ' Removing "NOP" leaves only the row digits, which convert to Integer on
               ' assignment. For example, NOP7 gives 7 and uses ErrProv(6), the same slot that
               ' Shown gave to NOP7. A NOP control whose name has other characters besides the
               ' digits would fail this conversion.
               num = CO.Name.Replace("NOP", "")
               ' Resets the Tag to Mandatory so that checks reading the Tag treat every visible
               ' NOP box as required again.
               CO.Tag = "Mandatory"
               modCommon.SetControlerror(CObj(CO), ErrProv(num - 1), False)
               ' Setting the blink rate to zero stops the error icon from flashing, even if the
               ' provider is given an error again later.
               WinFormsStandIn.SetBlinkRate(ErrProv(num - 1), 0)
            End If
            If CO.Name.Contains("txtAmoRec") Then
               num = CO.Name.Replace("txtAmoRec", "")
               Dim txtName As String = "txtSalary" & num
               ' Controls.Find is called with False, so it looks only at Panel2's direct children
               ' and not inside nested containers.
               Dim c1 As Object = Panel2.Controls.Find(txtName, False)
               Dim txtSal As Telerik.WinControls.UI.RadTextBox = c1(0)
            End If
         End If
      Next

      ' Repaints the form at once so the cleared error icons disappear without waiting for the
      ' next paint.
      Me.Refresh()
   End Sub
   ''' <summary>
   ''' Escape asks the form to close, and every keystroke, Escape included, then clears all error
   ''' marks. A shortcut key is handled only after the errors have been cleared.
   ''' </summary>
   Private Sub frmEducationPerquisite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      If e.KeyCode = Keys.Escape Then
         Me.Close()
      End If
      ClearAllErrors()
      ' In VB the = comparison binds more tightly than And, so this reads as e.Alt And (e.KeyCode
      ' = Keys.A). Both sides are always evaluated, because And does not short-circuit.
      If (e.Alt And e.KeyCode = Keys.A) Then
         AddNewRowLabel_LinkClicked(sender, Nothing)
      End If
   End Sub

   ''' <summary>
   ''' Ties each row's controls to its error provider once the form is first shown. NOPn goes to
   ''' ErrProv(n-1) and txtAmoRecn goes to CompErrProv(n-1). ClearAllErrors finds its slot as the
   ''' number in the name minus one, so renumbering either list here would break that match.
   ''' </summary>
   Private Sub frmEducationPerquisite_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
      modCommon.AddErrorProvider1(NOP1, ErrProv, 0)
      modCommon.AddErrorProvider1(NOP2, ErrProv, 1)
      modCommon.AddErrorProvider1(NOP3, ErrProv, 2)
      modCommon.AddErrorProvider1(NOP4, ErrProv, 3)
      modCommon.AddErrorProvider1(NOP5, ErrProv, 4)
      modCommon.AddErrorProvider1(NOP6, ErrProv, 5)
      modCommon.AddErrorProvider1(NOP7, ErrProv, 6)
      modCommon.AddErrorProvider1(NOP8, ErrProv, 7)
      modCommon.AddErrorProvider1(NOP9, ErrProv, 8)
      modCommon.AddErrorProvider1(NOP10, ErrProv, 9)
      modCommon.AddErrorProvider1(NOP11, ErrProv, 10)
      modCommon.AddErrorProvider1(NOP12, ErrProv, 11)
      modCommon.AddErrorProvider1(NOP13, ErrProv, 12)
      modCommon.AddErrorProvider1(NOP14, ErrProv, 13)
      modCommon.AddErrorProvider1(NOP15, ErrProv, 14)
      modCommon.AddErrorProvider1(NOP16, ErrProv, 15)
      modCommon.AddErrorProvider1(NOP17, ErrProv, 16)
      modCommon.AddErrorProvider1(NOP18, ErrProv, 17)
      modCommon.AddErrorProvider1(NOP19, ErrProv, 18)
      modCommon.AddErrorProvider1(NOP20, ErrProv, 19)
      modCommon.AddErrorProvider1(NOP21, ErrProv, 20)
      modCommon.AddErrorProvider1(NOP22, ErrProv, 21)
      modCommon.AddErrorProvider1(NOP23, ErrProv, 22)
      modCommon.AddErrorProvider1(NOP24, ErrProv, 23)

      ' The amount-received boxes use the separate CompErrProv array with the same zero-based
      ' offset as the NOP boxes, so errors on the two kinds of box are kept apart.
      modCommon.AddErrorProvider1(txtAmoRec1, CompErrProv, 0)
      modCommon.AddErrorProvider1(txtAmoRec2, CompErrProv, 1)
      modCommon.AddErrorProvider1(txtAmoRec3, CompErrProv, 2)
      modCommon.AddErrorProvider1(txtAmoRec4, CompErrProv, 3)
      modCommon.AddErrorProvider1(txtAmoRec5, CompErrProv, 4)
      modCommon.AddErrorProvider1(txtAmoRec6, CompErrProv, 5)
      modCommon.AddErrorProvider1(txtAmoRec7, CompErrProv, 6)
      modCommon.AddErrorProvider1(txtAmoRec8, CompErrProv, 7)
      modCommon.AddErrorProvider1(txtAmoRec9, CompErrProv, 8)
      modCommon.AddErrorProvider1(txtAmoRec10, CompErrProv, 9)
      modCommon.AddErrorProvider1(txtAmoRec11, CompErrProv, 10)
      modCommon.AddErrorProvider1(txtAmoRec12, CompErrProv, 11)
      modCommon.AddErrorProvider1(txtAmoRec13, CompErrProv, 12)
      modCommon.AddErrorProvider1(txtAmoRec14, CompErrProv, 13)
      modCommon.AddErrorProvider1(txtAmoRec15, CompErrProv, 14)
      modCommon.AddErrorProvider1(txtAmoRec16, CompErrProv, 15)
      modCommon.AddErrorProvider1(txtAmoRec17, CompErrProv, 16)
      modCommon.AddErrorProvider1(txtAmoRec18, CompErrProv, 17)
      modCommon.AddErrorProvider1(txtAmoRec19, CompErrProv, 18)
      modCommon.AddErrorProvider1(txtAmoRec20, CompErrProv, 19)
      modCommon.AddErrorProvider1(txtAmoRec21, CompErrProv, 20)
      modCommon.AddErrorProvider1(txtAmoRec22, CompErrProv, 21)
      modCommon.AddErrorProvider1(txtAmoRec23, CompErrProv, 22)
      modCommon.AddErrorProvider1(txtAmoRec24, CompErrProv, 23)
   End Sub

   ''' <summary>
   ''' Saving is handled entirely by SaveData. This handler adds no checks of its own before calling
   ''' it.
   ''' </summary>
   Private Sub SaveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
      SaveData()
   End Sub

   ''' <summary>
   ''' Disables a single row's salary, amount-received and rent-paid boxes when that row's dropdown
   ''' is at index 0. It does nothing until IsFormLoaded is True. The parameter counter hides the
   ''' Counter field, since VB names ignore case, and here it is a one-based row number, unlike the
   ''' zero-based field. Unlike the SelectedIndexChanged handlers, it never re-enables boxes and
   ''' never resets their values to 0.
   ''' </summary>
   Private Sub DropDownEnableDisable(ByVal counter As Integer)
      If IsFormLoaded = True Then
         ' Only one of these blocks can match. For example, counter = 3 with ddFacilityProvided3
         ' at index 0 disables row 3's three boxes. A value outside 1 to 24 matches no block, so
         ' nothing changes.
         If counter = 1 Then
            If ddFacilityProvided1.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary1, "Disabled")
               EnableDisableControl(txtAmoRec1, "Disabled")
               EnableDisableControl(txtRentPaid1, "Disabled")
            End If
         End If
         If counter = 2 Then
            If ddFacilityProvided2.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary2, "Disabled")
               EnableDisableControl(txtAmoRec2, "Disabled")
               EnableDisableControl(txtRentPaid2, "Disabled")
            End If
         End If
         If counter = 3 Then
            If ddFacilityProvided3.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary3, "Disabled")
               EnableDisableControl(txtAmoRec3, "Disabled")
               EnableDisableControl(txtRentPaid3, "Disabled")
            End If
         End If
         If counter = 4 Then
            If ddFacilityProvided4.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary4, "Disabled")
               EnableDisableControl(txtAmoRec4, "Disabled")
               EnableDisableControl(txtRentPaid4, "Disabled")
            End If
         End If
         If counter = 5 Then
            If ddFacilityProvided5.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary5, "Disabled")
               EnableDisableControl(txtAmoRec5, "Disabled")
               EnableDisableControl(txtRentPaid5, "Disabled")
            End If
         End If
         If counter = 6 Then
            If ddFacilityProvided6.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary6, "Disabled")
               EnableDisableControl(txtAmoRec6, "Disabled")
               EnableDisableControl(txtRentPaid6, "Disabled")
            End If
         End If
         If counter = 7 Then
            If ddFacilityProvided7.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary7, "Disabled")
               EnableDisableControl(txtAmoRec7, "Disabled")
               EnableDisableControl(txtRentPaid7, "Disabled")
            End If
         End If
         If counter = 8 Then
            If ddFacilityProvided8.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary8, "Disabled")
               EnableDisableControl(txtAmoRec8, "Disabled")
               EnableDisableControl(txtRentPaid8, "Disabled")
            End If
         End If
         If counter = 9 Then
            If ddFacilityProvided9.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary9, "Disabled")
               EnableDisableControl(txtAmoRec9, "Disabled")
               EnableDisableControl(txtRentPaid9, "Disabled")
            End If
         End If
         If counter = 10 Then
            If ddFacilityProvided10.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary10, "Disabled")
               EnableDisableControl(txtAmoRec10, "Disabled")
               EnableDisableControl(txtRentPaid10, "Disabled")
            End If
         End If
         If counter = 11 Then
            If ddFacilityProvided11.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary11, "Disabled")
               EnableDisableControl(txtAmoRec11, "Disabled")
               EnableDisableControl(txtRentPaid11, "Disabled")
            End If
         End If
         If counter = 12 Then
            If ddFacilityProvided12.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary12, "Disabled")
               EnableDisableControl(txtAmoRec12, "Disabled")
               EnableDisableControl(txtRentPaid12, "Disabled")
            End If
         End If
         If counter = 13 Then
            If ddFacilityProvided13.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary13, "Disabled")
               EnableDisableControl(txtAmoRec13, "Disabled")
               EnableDisableControl(txtRentPaid13, "Disabled")
            End If
         End If
         If counter = 14 Then
            If ddFacilityProvided14.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary14, "Disabled")
               EnableDisableControl(txtAmoRec14, "Disabled")
               EnableDisableControl(txtRentPaid14, "Disabled")
            End If
         End If
         If counter = 15 Then
            If ddFacilityProvided15.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary15, "Disabled")
               EnableDisableControl(txtAmoRec15, "Disabled")
               EnableDisableControl(txtRentPaid15, "Disabled")
            End If
         End If
         If counter = 16 Then
            If ddFacilityProvided16.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary16, "Disabled")
               EnableDisableControl(txtAmoRec16, "Disabled")
               EnableDisableControl(txtRentPaid16, "Disabled")
            End If
         End If
         If counter = 17 Then
            If ddFacilityProvided17.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary17, "Disabled")
               EnableDisableControl(txtAmoRec17, "Disabled")
               EnableDisableControl(txtRentPaid17, "Disabled")
            End If
         End If
         If counter = 18 Then
            If ddFacilityProvided18.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary18, "Disabled")
               EnableDisableControl(txtAmoRec18, "Disabled")
               EnableDisableControl(txtRentPaid18, "Disabled")
            End If
         End If
         If counter = 19 Then
            If ddFacilityProvided19.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary19, "Disabled")
               EnableDisableControl(txtAmoRec19, "Disabled")
               EnableDisableControl(txtRentPaid19, "Disabled")
            End If
         End If
         If counter = 20 Then
            If ddFacilityProvided20.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary20, "Disabled")
               EnableDisableControl(txtAmoRec20, "Disabled")
               EnableDisableControl(txtRentPaid20, "Disabled")
            End If
         End If
         If counter = 21 Then
            If ddFacilityProvided21.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary21, "Disabled")
               EnableDisableControl(txtAmoRec21, "Disabled")
               EnableDisableControl(txtRentPaid21, "Disabled")
            End If
         End If
         If counter = 22 Then
            If ddFacilityProvided22.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary22, "Disabled")
               EnableDisableControl(txtAmoRec22, "Disabled")
               EnableDisableControl(txtRentPaid22, "Disabled")
            End If
         End If
         If counter = 23 Then
            If ddFacilityProvided23.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary23, "Disabled")
               EnableDisableControl(txtAmoRec23, "Disabled")
               EnableDisableControl(txtRentPaid23, "Disabled")
            End If
         End If
         If counter = 24 Then
            If ddFacilityProvided24.SelectedIndex = 0 Then
               EnableDisableControl(txtSalary24, "Disabled")
               EnableDisableControl(txtAmoRec24, "Disabled")
               EnableDisableControl(txtRentPaid24, "Disabled")
            End If
         End If
      End If
   End Sub
   ''' <summary>
   ''' Syncs row 1's boxes with its facility dropdown. At index 0 the row has no facility, so all
   ''' three amount boxes are disabled and reset to 0. Any other index enables only the salary box
   ''' and leaves the amount-received and rent-paid boxes as they were. Index 1 also shows a message
   ''' that nothing is taxable for computers or laptops, but only after loading, so filling the form
   ''' does not raise pop-ups.
   ''' </summary>
   Private Sub ddFacilityProvided1_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided1.SelectedIndexChanged
      If ddFacilityProvided1.SelectedIndex = 0 Then
         EnableDisableControl(txtSalary1, "Disabled")
         EnableDisableControl(txtAmoRec1, "Disabled")
         EnableDisableControl(txtRentPaid1, "Disabled")
         ' Writing "0" rather than clearing the box keeps the disabled row holding numeric text
         ' for any later calculation.
         txtSalary1.Text = "0"
         txtAmoRec1.Text = "0"
         txtRentPaid1.Text = "0"
      Else
         If ddFacilityProvided1.SelectedIndex = 1 Then
            If IsFormLoaded = True Then
               If IsFormLoaded = True Then
                  modCommon.ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
               End If
            End If
         End If
         EnableDisableControl(txtSalary1, "Enabled")
      End If
      ' Calls the row's salary handler directly, passing the dropdown's PositionChangedEventArgs
      ' as its e. This makes sure its logic runs in both branches, including the enable branch,
      ' where no Text was assigned.
      Call txtSalary1_TextChanged(sender, e)
   End Sub
   ''' <summary>
   ''' Row 2 follows the same steps as row 1. Index 0 disables and zeroes the three amount boxes,
   ''' and any other index enables only txtSalary2. The message at index 1 is held back until
   ''' IsFormLoaded is True.
   ''' </summary>
   Private Sub ddFacilityProvided2_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided2.SelectedIndexChanged
      If ddFacilityProvided2.SelectedIndex = 0 Then
         EnableDisableControl(txtSalary2, "Disabled")
         EnableDisableControl(txtAmoRec2, "Disabled")
         EnableDisableControl(txtRentPaid2, "Disabled")
         txtSalary2.Text = "0"
         txtAmoRec2.Text = "0"
         txtRentPaid2.Text = "0"
      Else
         If ddFacilityProvided2.SelectedIndex = 1 Then
            If IsFormLoaded = True Then
               modCommon.ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
         End If
         EnableDisableControl(txtSalary2, "Enabled")
      End If
      ' The salary handler runs again whichever branch was taken, so row 2 always reflects the new
      ' dropdown state.
      Call txtSalary2_TextChanged(sender, e)
   End Sub
   ''' <summary>
   ''' Row 3 version of the same steps. For example, picking index 2 enables txtSalary3 without a
   ''' message, and the amount-received and rent-paid boxes keep their current state and values.
   ''' </summary>
   Private Sub ddFacilityProvided3_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided3.SelectedIndexChanged
      If ddFacilityProvided3.SelectedIndex = 0 Then
         EnableDisableControl(txtSalary3, "Disabled")
         EnableDisableControl(txtAmoRec3, "Disabled")
         EnableDisableControl(txtRentPaid3, "Disabled")
         txtSalary3.Text = "0"
         txtAmoRec3.Text = "0"
         txtRentPaid3.Text = "0"
      Else
         If ddFacilityProvided3.SelectedIndex = 1 Then
            If IsFormLoaded = True Then
               modCommon.ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
         End If
         EnableDisableControl(txtSalary3, "Enabled")
      End If
      ' Runs row 3's salary handler after the enable or disable step, so the handler sees the
      ' boxes in their updated state.
      Call txtSalary3_TextChanged(sender, e)
   End Sub
   ''' <summary>
   ''' Row 4 version of the same steps. Moving back to index 0 wipes any amounts already typed in
   ''' row 4 by setting them to 0.
   ''' </summary>
   Private Sub ddFacilityProvided4_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided4.SelectedIndexChanged
      If ddFacilityProvided4.SelectedIndex = 0 Then
         EnableDisableControl(txtSalary4, "Disabled")
         EnableDisableControl(txtAmoRec4, "Disabled")
         EnableDisableControl(txtRentPaid4, "Disabled")
         txtSalary4.Text = "0"
         txtAmoRec4.Text = "0"
         txtRentPaid4.Text = "0"
      Else
         If ddFacilityProvided4.SelectedIndex = 1 Then
            If IsFormLoaded = True Then
               modCommon.ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
         End If
         EnableDisableControl(txtSalary4, "Enabled")
      End If
      ' Runs row 4's salary handler, passing on the same sender and event arguments.
      Call txtSalary4_TextChanged(sender, e)
   End Sub
   ''' <summary>
   ''' Row 5 version of the same steps. The message appears only for index 1 and only once
   ''' IsFormLoaded is True.
   ''' </summary>
   Private Sub ddFacilityProvided5_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided5.SelectedIndexChanged
      If ddFacilityProvided5.SelectedIndex = 0 Then
         EnableDisableControl(txtSalary5, "Disabled")
         EnableDisableControl(txtAmoRec5, "Disabled")
         EnableDisableControl(txtRentPaid5, "Disabled")
         txtSalary5.Text = "0"
         txtAmoRec5.Text = "0"
         txtRentPaid5.Text = "0"
      Else
         If ddFacilityProvided5.SelectedIndex = 1 Then
            If IsFormLoaded = True Then
               modCommon.ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
         End If
         EnableDisableControl(txtSalary5, "Enabled")
      End If
      ' Runs row 5's salary handler so its logic sees the enabled or disabled state just set.
      Call txtSalary5_TextChanged(sender, e)
   End Sub
   ''' <summary>
   ''' Row 6 version of the same steps. Any index other than 0 enables only txtSalary6.
   ''' </summary>
   Private Sub ddFacilityProvided6_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided6.SelectedIndexChanged
      If ddFacilityProvided6.SelectedIndex = 0 Then
         EnableDisableControl(txtSalary6, "Disabled")
         EnableDisableControl(txtAmoRec6, "Disabled")
         EnableDisableControl(txtRentPaid6, "Disabled")
         txtSalary6.Text = "0"
         txtAmoRec6.Text = "0"
         txtRentPaid6.Text = "0"
      Else
         If ddFacilityProvided6.SelectedIndex = 1 Then
            If IsFormLoaded = True Then
               modCommon.ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
         End If
         EnableDisableControl(txtSalary6, "Enabled")
      End If
      ' Runs row 6's salary handler after the state change.
      Call txtSalary6_TextChanged(sender, e)
   End Sub
   ''' <summary>
   ''' Row 7 version of the same steps. At index 0, all three of row 7's amount boxes are disabled
   ''' and reset to 0.
   ''' </summary>
   Private Sub ddFacilityProvided7_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided7.SelectedIndexChanged
      If ddFacilityProvided7.SelectedIndex = 0 Then
         EnableDisableControl(txtSalary7, "Disabled")
         EnableDisableControl(txtAmoRec7, "Disabled")
         EnableDisableControl(txtRentPaid7, "Disabled")
         txtSalary7.Text = "0"
         txtAmoRec7.Text = "0"
         txtRentPaid7.Text = "0"
      Else
         If ddFacilityProvided7.SelectedIndex = 1 Then
            If IsFormLoaded = True Then
               modCommon.ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
         End If
         EnableDisableControl(txtSalary7, "Enabled")
      End If
      ' Runs row 7's salary handler in both branches.
      Call txtSalary7_TextChanged(sender, e)
   End Sub
   ''' <summary>
   ''' Row 8 version of the same steps, with the index 1 message held back until the form has
   ''' finished loading.
   ''' </summary>
   Private Sub ddFacilityProvided8_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided8.SelectedIndexChanged
      If ddFacilityProvided8.SelectedIndex = 0 Then
         EnableDisableControl(txtSalary8, "Disabled")
         EnableDisableControl(txtAmoRec8, "Disabled")
         EnableDisableControl(txtRentPaid8, "Disabled")
         txtSalary8.Text = "0"
         txtAmoRec8.Text = "0"
         txtRentPaid8.Text = "0"
      Else
         If ddFacilityProvided8.SelectedIndex = 1 Then
            If IsFormLoaded = True Then
               modCommon.ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
         End If
         EnableDisableControl(txtSalary8, "Enabled")
      End If
      ' Runs row 8's salary handler after the dropdown change.
      Call txtSalary8_TextChanged(sender, e)
   End Sub
   ''' <summary>
   ''' Row 9 version of the same steps. Index 0 disables and zeroes the row, and other indexes
   ''' enable txtSalary9 only.
   ''' </summary>
   Private Sub ddFacilityProvided9_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddFacilityProvided9.SelectedIndexChanged
      If ddFacilityProvided9.SelectedIndex = 0 Then
         EnableDisableControl(txtSalary9, "Disabled")
         EnableDisableControl(txtAmoRec9, "Disabled")
         EnableDisableControl(txtRentPaid9, "Disabled")
         txtSalary9.Text = "0"
         txtAmoRec9.Text = "0"
         txtRentPaid9.Text = "0"
      Else
         If ddFacilityProvided9.SelectedIndex = 1 Then
            If IsFormLoaded = True Then
               modCommon.ShowMessage("Nothing will be charge to tax in case of Computers/Laptops.", MessageBoxButtons.OK, modCommon.sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            End If
         End If
         EnableDisableControl(txtSalary9, "Enabled")
      End If
      ' Runs row 9's salary handler so its logic sees the state just set.
      Call txtSalary9_TextChanged(sender, e)
   End Sub
End Class

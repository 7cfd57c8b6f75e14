' Keeps nine rows of house-rent inputs in step with each row's city-type drop-down. Row 0 feeds
' YearlyddlistCitytypes, and rows 1 to 8 feed ddlistCitytypes(0) to ddlistCitytypes(7) on
' ClientAllowanceHRDetails. Every SelectedIndexChanged handler runs the same three steps: it
' enables or greys out the HRA-received and rent-paid boxes from the city type, then enables,
' disables or zeroes the salary boxes depending on chkAuto, then stores the selected index once
' IsFormLoaded is True. All styling goes through EnableDisableControl. Option Compare Text makes
' every string comparison below, such as Text = "Metro", case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

#Region "Function for Enabling and disabling control in loop"

    ''' <summary>
    ''' Pairs the Enabled flag with a background colour, so a disabled box reads as grey. Only the
    ''' words "Enabled" and "Disabled" change the box; any other Action leaves it as it was but
    ''' still pumps messages.
    ''' </summary>
    Sub EnableDisableControl(ByVal obj As RadTextBox, ByVal Action As String)
        ' Under Option Compare Text, "enabled" or "ENABLED" also takes this branch.
        If Action = "Enabled" Then
            obj.Enabled = True
            ' White goes with Enabled and LightGray with Disabled, so the colour always shows
            ' whether the box accepts input.
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' Processes pending window messages so the new colour repaints at once. Queued input or
        ' other events can also run here before the calling handler resumes, and each handler
        ' calls this up to six times.
        System.Windows.Forms.Application.DoEvents()
    End Sub

#End Region

    ''' <summary>
    ''' Row 0 handler. With chkAuto unchecked and "Others" chosen, the HRA, rent and all three
    ''' salary boxes end up enabled. With chkAuto checked and "Metro" chosen, HRA and rent are
    ''' enabled, the salary boxes stay grey and no value is reset.
    ''' </summary>
    Private Sub ddlistCitytypes0_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes0.SelectedIndexChanged
        ' Metro and Others lead to the same result. Any other text, including "Select" or an empty
        ' selection, greys out HRA and rent without clearing them in this step.
        If ddlistCitytypes0.Text = "Metro" Then
            EnableDisableControl(txtHraReceived0, "Enabled")
            EnableDisableControl(txtRentPaid0, "Enabled")
        ElseIf ddlistCitytypes0.Text = "Others" Then
            EnableDisableControl(txtHraReceived0, "Enabled")
            EnableDisableControl(txtRentPaid0, "Enabled")
        Else
            EnableDisableControl(txtHraReceived0, "Disabled")
            EnableDisableControl(txtRentPaid0, "Disabled")
        End If
        ' In auto mode the salary boxes are never editable, whatever the city type. Only HRA and
        ' rent are cleared, and only when the row falls back to "Select".
        If chkAuto.Checked = True Then
            If ddlistCitytypes0.Text = "Select" Then
                ' Assigning the integer 0 to Text makes the box show "0".
                txtRentPaid0.Text = 0
                txtHraReceived0.Text = 0
            End If
            EnableDisableControl(txtBasicSalary0, "Disabled")
            EnableDisableControl(txtDearnessAllowance0, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver0, "Disabled")
        Else
            ' In manual mode any text other than "Select" opens the salary boxes. An unlisted
            ' value can therefore leave salary editable while HRA and rent stay grey from the
            ' first block.
            If ddlistCitytypes0.Text <> "Select" Then

                EnableDisableControl(txtBasicSalary0, "Enabled")
                EnableDisableControl(txtDearnessAllowance0, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver0, "Enabled")
            Else
                ' Returning to "Select" clears all five inputs before greying out the salary ones,
                ' so no earlier figure stays behind in a row without a city type.
                txtHraReceived0.Text = 0
                txtRentPaid0.Text = 0
                txtBasicSalary0.Text = 0
                txtDearnessAllowance0.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver0.Text = 0
                EnableDisableControl(txtBasicSalary0, "Disabled")
                EnableDisableControl(txtDearnessAllowance0, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver0, "Disabled")
            End If

        End If
        ' The index is written only when IsFormLoaded is True, so selections made while it is
        ' False update the controls but leave ClientAllowanceHRDetails unchanged. Row 0 goes into
        ' its own YearlyddlistCitytypes field and not into the array.
        If IsFormLoaded = True Then
            ClientAllowanceHRDetails.YearlyddlistCitytypes = ddlistCitytypes0.SelectedIndex
        End If

    End Sub

    ''' <summary>
    ''' Row 1 handler, with the same rules as row 0. Its index lands in slot 0 of ddlistCitytypes,
    ''' one below the control's suffix.
    ''' </summary>
    Private Sub ddlistCitytypes1_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes1.SelectedIndexChanged
        If ddlistCitytypes1.Text = "Metro" Then
            EnableDisableControl(txtHraReceived1, "Enabled")
            EnableDisableControl(txtRentPaid1, "Enabled")
        ElseIf ddlistCitytypes1.Text = "Others" Then
            EnableDisableControl(txtHraReceived1, "Enabled")
            EnableDisableControl(txtRentPaid1, "Enabled")
        Else
            EnableDisableControl(txtHraReceived1, "Disabled")
            EnableDisableControl(txtRentPaid1, "Disabled")
        End If

        ' Checked auto mode locks the three salary boxes, and HRA and rent are zeroed only on
        ' "Select".
        If chkAuto.Checked = True Then
            If ddlistCitytypes1.Text = "Select" Then
                txtRentPaid1.Text = 0
                txtHraReceived1.Text = 0
            End If
            EnableDisableControl(txtBasicSalary1, "Disabled")
            EnableDisableControl(txtDearnessAllowance1, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver1, "Disabled")
        Else
            ' Manual mode with a real choice makes basic salary, dearness allowance and commission
            ' editable again, even if they were zeroed earlier.
            If ddlistCitytypes1.Text <> "Select" Then

                EnableDisableControl(txtBasicSalary1, "Enabled")
                EnableDisableControl(txtDearnessAllowance1, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver1, "Enabled")
            Else
                txtHraReceived1.Text = 0
                txtRentPaid1.Text = 0
                txtBasicSalary1.Text = 0
                txtDearnessAllowance1.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver1.Text = 0
                EnableDisableControl(txtBasicSalary1, "Disabled")
                EnableDisableControl(txtDearnessAllowance1, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver1, "Disabled")
            End If
        End If
        ' Suffix 1 maps to array slot 0. The same minus-one offset holds for rows 2 through 8.
        If IsFormLoaded = True Then
            ClientAllowanceHRDetails.ddlistCitytypes(0) = ddlistCitytypes1.SelectedIndex
        End If

    End Sub

    ''' <summary>
    ''' Row 2 handler. Only the control suffix and the array slot (1) differ from row 1.
    ''' </summary>
    Private Sub ddlistCitytypes2_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes2.SelectedIndexChanged
        If ddlistCitytypes2.Text = "Metro" Then
            EnableDisableControl(txtHraReceived2, "Enabled")
            EnableDisableControl(txtRentPaid2, "Enabled")
        ElseIf ddlistCitytypes2.Text = "Others" Then
            EnableDisableControl(txtHraReceived2, "Enabled")
            EnableDisableControl(txtRentPaid2, "Enabled")
        Else
            EnableDisableControl(txtHraReceived2, "Disabled")
            EnableDisableControl(txtRentPaid2, "Disabled")
        End If
        ' The city-type block above has already set HRA and rent; this block only decides the
        ' salary boxes and resets.
        If chkAuto.Checked = True Then
            If ddlistCitytypes2.Text = "Select" Then
                txtRentPaid2.Text = 0
                txtHraReceived2.Text = 0
            End If
            EnableDisableControl(txtBasicSalary2, "Disabled")
            EnableDisableControl(txtDearnessAllowance2, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver2, "Disabled")
        Else
            ' Example with auto unchecked and "Select" chosen: all five boxes read 0, HRA and rent
            ' were greyed by the first block, and the three salary boxes are greyed in the Else
            ' branch.
            If ddlistCitytypes2.Text <> "Select" Then
                EnableDisableControl(txtBasicSalary2, "Enabled")
                EnableDisableControl(txtDearnessAllowance2, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver2, "Enabled")
            Else
                txtHraReceived2.Text = 0
                txtRentPaid2.Text = 0
                txtBasicSalary2.Text = 0
                txtDearnessAllowance2.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver2.Text = 0

                EnableDisableControl(txtBasicSalary2, "Disabled")
                EnableDisableControl(txtDearnessAllowance2, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver2, "Disabled")

            End If
        End If
        ' Row 2 writes slot 1, keeping the minus-one offset.
        If IsFormLoaded = True Then
            ClientAllowanceHRDetails.ddlistCitytypes(1) = ddlistCitytypes2.SelectedIndex
        End If

    End Sub

    ''' <summary>
    ''' Row 3 handler, following the row 0 rules and writing slot 2 of ddlistCitytypes.
    ''' </summary>
    Private Sub ddlistCitytypes3_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes3.SelectedIndexChanged
        If ddlistCitytypes3.Text = "Metro" Then
            EnableDisableControl(txtHraReceived3, "Enabled")
            EnableDisableControl(txtRentPaid3, "Enabled")
        ElseIf ddlistCitytypes3.Text = "Others" Then
            EnableDisableControl(txtHraReceived3, "Enabled")
            EnableDisableControl(txtRentPaid3, "Enabled")
        Else
            EnableDisableControl(txtHraReceived3, "Disabled")
            EnableDisableControl(txtRentPaid3, "Disabled")
        End If
        ' With auto checked and "Others" chosen, nothing is zeroed; only the salary boxes are
        ' disabled.
        If chkAuto.Checked = True Then
            If ddlistCitytypes3.Text = "Select" Then
                txtRentPaid3.Text = 0
                txtHraReceived3.Text = 0
            End If
            EnableDisableControl(txtBasicSalary3, "Disabled")
            EnableDisableControl(txtDearnessAllowance3, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver3, "Disabled")
        Else
            If ddlistCitytypes3.Text <> "Select" Then
                EnableDisableControl(txtBasicSalary3, "Enabled")
                EnableDisableControl(txtDearnessAllowance3, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver3, "Enabled")
            Else
                txtHraReceived3.Text = 0
                txtRentPaid3.Text = 0
                txtBasicSalary3.Text = 0
                txtDearnessAllowance3.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver3.Text = 0
                EnableDisableControl(txtBasicSalary3, "Disabled")
                EnableDisableControl(txtDearnessAllowance3, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver3, "Disabled")
            End If
        End If
        ' Row 3 writes slot 2, so its stored index sits between rows 2 and 4.
        If IsFormLoaded = True Then
            ClientAllowanceHRDetails.ddlistCitytypes(2) = ddlistCitytypes3.SelectedIndex
        End If

    End Sub

    ''' <summary>
    ''' Row 4 handler, the same three-step sequence with the suffix-4 controls.
    ''' </summary>
    Private Sub ddlistCitytypes4_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes4.SelectedIndexChanged
        If ddlistCitytypes4.Text = "Metro" Then
            EnableDisableControl(txtHraReceived4, "Enabled")
            EnableDisableControl(txtRentPaid4, "Enabled")
        ElseIf ddlistCitytypes4.Text = "Others" Then
            EnableDisableControl(txtHraReceived4, "Enabled")
            EnableDisableControl(txtRentPaid4, "Enabled")
        Else
            EnableDisableControl(txtHraReceived4, "Disabled")
            EnableDisableControl(txtRentPaid4, "Disabled")
        End If
        ' The auto check is read at the moment of the selection change. Toggling chkAuto later
        ' does not rerun this handler's logic on its own.
        If chkAuto.Checked = True Then
            If ddlistCitytypes4.Text = "Select" Then
                txtRentPaid4.Text = 0
                txtHraReceived4.Text = 0
            End If
            EnableDisableControl(txtBasicSalary4, "Disabled")
            EnableDisableControl(txtDearnessAllowance4, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver4, "Disabled")
        Else
            If ddlistCitytypes4.Text <> "Select" Then
                EnableDisableControl(txtBasicSalary4, "Enabled")
                EnableDisableControl(txtDearnessAllowance4, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver4, "Enabled")
            Else
                txtHraReceived4.Text = 0
                txtRentPaid4.Text = 0
                txtBasicSalary4.Text = 0
                txtDearnessAllowance4.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver4.Text = 0
                EnableDisableControl(txtBasicSalary4, "Disabled")
                EnableDisableControl(txtDearnessAllowance4, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver4, "Disabled")
            End If
        End If
        ' Row 4 writes slot 3.
        If IsFormLoaded = True Then
            ClientAllowanceHRDetails.ddlistCitytypes(3) = ddlistCitytypes4.SelectedIndex
        End If

    End Sub

    ''' <summary>
    ''' Row 5 handler, with the suffix-5 boxes and slot 4.
    ''' </summary>
    Private Sub ddlistCitytypes5_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes5.SelectedIndexChanged
        If ddlistCitytypes5.Text = "Metro" Then
            EnableDisableControl(txtHraReceived5, "Enabled")
            EnableDisableControl(txtRentPaid5, "Enabled")
        ElseIf ddlistCitytypes5.Text = "Others" Then
            EnableDisableControl(txtHraReceived5, "Enabled")
            EnableDisableControl(txtRentPaid5, "Enabled")
        Else
            EnableDisableControl(txtHraReceived5, "Disabled")
            EnableDisableControl(txtRentPaid5, "Disabled")
        End If
        If chkAuto.Checked = True Then
            If ddlistCitytypes5.Text = "Select" Then
                txtRentPaid5.Text = 0
                txtHraReceived5.Text = 0
            End If
            EnableDisableControl(txtBasicSalary5, "Disabled")
            EnableDisableControl(txtDearnessAllowance5, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver5, "Disabled")
        Else
            ' Only an exact "Select" (ignoring case) counts as no city type in manual mode.
            If ddlistCitytypes5.Text <> "Select" Then
                EnableDisableControl(txtBasicSalary5, "Enabled")
                EnableDisableControl(txtDearnessAllowance5, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver5, "Enabled")
            Else
                txtHraReceived5.Text = 0
                txtRentPaid5.Text = 0
                txtBasicSalary5.Text = 0
                txtDearnessAllowance5.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver5.Text = 0
                EnableDisableControl(txtBasicSalary5, "Disabled")
                EnableDisableControl(txtDearnessAllowance5, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver5, "Disabled")
            End If
        End If
        ' Row 5 writes slot 4.
        If IsFormLoaded = True Then
            ClientAllowanceHRDetails.ddlistCitytypes(4) = ddlistCitytypes5.SelectedIndex
        End If

    End Sub

    ''' <summary>
    ''' Row 6 handler, following the same rules and writing slot 5.
    ''' </summary>
    Private Sub ddlistCitytypes6_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes6.SelectedIndexChanged
        If ddlistCitytypes6.Text = "Metro" Then
            EnableDisableControl(txtHraReceived6, "Enabled")
            EnableDisableControl(txtRentPaid6, "Enabled")
        ElseIf ddlistCitytypes6.Text = "Others" Then
            EnableDisableControl(txtHraReceived6, "Enabled")
            EnableDisableControl(txtRentPaid6, "Enabled")
        Else
            EnableDisableControl(txtHraReceived6, "Disabled")
            EnableDisableControl(txtRentPaid6, "Disabled")
        End If
        If chkAuto.Checked = True Then
            If ddlistCitytypes6.Text = "Select" Then
                txtRentPaid6.Text = 0
                txtHraReceived6.Text = 0
            End If
            EnableDisableControl(txtBasicSalary6, "Disabled")
            EnableDisableControl(txtDearnessAllowance6, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver6, "Disabled")
        Else
            If ddlistCitytypes6.Text <> "Select" Then
                EnableDisableControl(txtBasicSalary6, "Enabled")
                EnableDisableControl(txtDearnessAllowance6, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver6, "Enabled")
            Else
                ' All five suffix-6 boxes are zeroed together, so the row reads 0 throughout until
                ' a city type is chosen.
                txtHraReceived6.Text = 0
                txtRentPaid6.Text = 0
                txtBasicSalary6.Text = 0
                txtDearnessAllowance6.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver6.Text = 0
                EnableDisableControl(txtBasicSalary6, "Disabled")
                EnableDisableControl(txtDearnessAllowance6, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver6, "Disabled")
            End If
        End If
        ' Row 6 writes slot 5.
        If IsFormLoaded = True Then
            ClientAllowanceHRDetails.ddlistCitytypes(5) = ddlistCitytypes6.SelectedIndex
        End If

    End Sub

    ''' <summary>
    ''' Row 7 handler, following the same rules and writing slot 6.
    ''' </summary>
    Private Sub ddlistCitytypes7_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes7.SelectedIndexChanged
        If ddlistCitytypes7.Text = "Metro" Then
            EnableDisableControl(txtHraReceived7, "Enabled")
            EnableDisableControl(txtRentPaid7, "Enabled")
        ElseIf ddlistCitytypes7.Text = "Others" Then
            EnableDisableControl(txtHraReceived7, "Enabled")
            EnableDisableControl(txtRentPaid7, "Enabled")
        Else
            EnableDisableControl(txtHraReceived7, "Disabled")
            EnableDisableControl(txtRentPaid7, "Disabled")
        End If
        ' In auto mode with "Select", HRA and rent end up both greyed by the first block and reset
        ' to 0 here.
        If chkAuto.Checked = True Then
            If ddlistCitytypes7.Text = "Select" Then
                txtRentPaid7.Text = 0
                txtHraReceived7.Text = 0
            End If
            EnableDisableControl(txtBasicSalary7, "Disabled")
            EnableDisableControl(txtDearnessAllowance7, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver7, "Disabled")
        Else
            If ddlistCitytypes7.Text <> "Select" Then
                EnableDisableControl(txtBasicSalary7, "Enabled")
                EnableDisableControl(txtDearnessAllowance7, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver7, "Enabled")
            Else
                txtHraReceived7.Text = 0
                txtRentPaid7.Text = 0
                txtBasicSalary7.Text = 0
                txtDearnessAllowance7.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver7.Text = 0
                EnableDisableControl(txtBasicSalary7, "Disabled")
                EnableDisableControl(txtDearnessAllowance7, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver7, "Disabled")
            End If
        End If
        ' Row 7 writes slot 6.
        If IsFormLoaded = True Then
            ClientAllowanceHRDetails.ddlistCitytypes(6) = ddlistCitytypes7.SelectedIndex
        End If

    End Sub

    ''' <summary>
    ''' Row 8 handler and the last row, following the same rules with the suffix-8 controls.
    ''' </summary>
    Private Sub ddlistCitytypes8_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ddlistCitytypes8.SelectedIndexChanged
        If ddlistCitytypes8.Text = "Metro" Then
            EnableDisableControl(txtHraReceived8, "Enabled")
            EnableDisableControl(txtRentPaid8, "Enabled")
        ElseIf ddlistCitytypes8.Text = "Others" Then
            EnableDisableControl(txtHraReceived8, "Enabled")
            EnableDisableControl(txtRentPaid8, "Enabled")
        Else
            EnableDisableControl(txtHraReceived8, "Disabled")
            EnableDisableControl(txtRentPaid8, "Disabled")
        End If
        If chkAuto.Checked = True Then
            If ddlistCitytypes8.Text = "Select" Then
                txtRentPaid8.Text = 0
                txtHraReceived8.Text = 0
            End If
            EnableDisableControl(txtBasicSalary8, "Disabled")
            EnableDisableControl(txtDearnessAllowance8, "Disabled")
            EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver8, "Disabled")
        Else
            ' Any real city type in manual mode unlocks the salary boxes for row 8 as for every
            ' other row.
            If ddlistCitytypes8.Text <> "Select" Then
                EnableDisableControl(txtBasicSalary8, "Enabled")
                EnableDisableControl(txtDearnessAllowance8, "Enabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver8, "Enabled")
            Else
                txtHraReceived8.Text = 0
                txtRentPaid8.Text = 0
                txtBasicSalary8.Text = 0
                txtDearnessAllowance8.Text = 0
                txtCommissionAsFixedPercentageOfTurnOver8.Text = 0
                EnableDisableControl(txtBasicSalary8, "Disabled")
                EnableDisableControl(txtDearnessAllowance8, "Disabled")
                EnableDisableControl(txtCommissionAsFixedPercentageOfTurnOver8, "Disabled")
            End If
        End If
        ' Row 8 writes slot 7, the highest ddlistCitytypes index written in this file.
        If IsFormLoaded = True Then
            ClientAllowanceHRDetails.ddlistCitytypes(7) = ddlistCitytypes8.SelectedIndex
        End If

    End Sub

End Class

' Sets up the house rent allowance form, fills the city-type dropdowns from the shared
' ClientAllowanceHRDetails object, and switches between a monthly grid (Panel1) and an annual grid
' (Panel2) of SplitPanelSalary. Each GotFocus on an entry field records that control's name in
' SelectedTextBox, and the form's KeyDown handler uses that name on Enter to copy the field's
' value to the later-numbered fields of the same kind. IsFormLoaded is set only at the end of
' Load, so the radio handlers reload data only after loading has finished. Option Compare Text
' makes string comparisons such as SelectedTextBox <> "" case-insensitive.
Option Compare Text

Imports System.Text.RegularExpressions

Partial Public Class frmHouseRentAllowance
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Sizes the form and panels, pumps pending messages so the layout repaints, then fills the
    ''' dropdowns before AllowanceHRTab runs. Setting RadioAnnually here raises its CheckedChanged
    ''' event while IsFormLoaded is still False, so the panels switch without a second data load.
    ''' </summary>
    Private Sub frmHouseRentAllowance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.Height = 560
        Me.Width = 1140
        SplitPanelSalary.Height = 370
        Panel2.Height = 79
        SplitPanelSalary.Top = 79
        Application.DoEvents()
        FillCityTypes()
        AllowanceHRTab(IsYearly)
        If IsYearly = True Then
            RadioAnnually.Checked = True
        End If
        IsFormLoaded = True
    End Sub

    Private Sub txtTaxHRA1_GotFocus(sender As Object, e As EventArgs) Handles ddlistCitytypes1.GotFocus, ddlistCitytypes2.GotFocus, ddlistCitytypes3.GotFocus, ddlistCitytypes4.GotFocus, ddlistCitytypes5.GotFocus, ddlistCitytypes6.GotFocus, ddlistCitytypes7.GotFocus, ddlistCitytypes8.GotFocus, ddlistCitytypes9.GotFocus, ddlistCitytypes10.GotFocus, ddlistCitytypes11.GotFocus, ddlistCitytypes12.GotFocus, txtTaxHRA12.GotFocus, txtTaxHRA10.GotFocus, txtTaxHRA11.GotFocus, txtTaxHRA5.GotFocus, txtTaxHRA9.GotFocus, txtTaxHRA4.GotFocus, txtTaxHRA8.GotFocus, txtTaxHRA3.GotFocus, txtTaxHRA7.GotFocus, txtTaxHRA2.GotFocus, txtTaxHRA6.GotFocus, txtTaxHRA1.GotFocus, txtExmpHRA12.GotFocus, txtExmpHRA10.GotFocus, txtExmpHRA11.GotFocus, txtExmpHRA5.GotFocus, txtExmpHRA9.GotFocus, txtExmpHRA4.GotFocus, txtExmpHRA8.GotFocus, txtExmpHRA3.GotFocus, txtExmpHRA7.GotFocus, txtExmpHRA2.GotFocus, txtExmpHRA6.GotFocus, txtExmpHRA1.GotFocus, txtCommissionAsFixedPercentageOfTurnOver12.GotFocus, txtDearnessAllowance12.GotFocus, txtCommissionAsFixedPercentageOfTurnOver10.GotFocus, txtDearnessAllowance10.GotFocus, txtCommissionAsFixedPercentageOfTurnOver11.GotFocus, txtDearnessAllowance11.GotFocus, txtCommissionAsFixedPercentageOfTurnOver5.GotFocus, txtDearnessAllowance5.GotFocus, txtCommissionAsFixedPercentageOfTurnOver9.GotFocus, txtDearnessAllowance9.GotFocus, txtCommissionAsFixedPercentageOfTurnOver4.GotFocus, txtDearnessAllowance4.GotFocus, txtCommissionAsFixedPercentageOfTurnOver8.GotFocus, txtDearnessAllowance8.GotFocus, txtCommissionAsFixedPercentageOfTurnOver3.GotFocus, txtDearnessAllowance3.GotFocus, txtCommissionAsFixedPercentageOfTurnOver7.GotFocus, txtDearnessAllowance7.GotFocus, txtCommissionAsFixedPercentageOfTurnOver2.GotFocus, txtDearnessAllowance2.GotFocus, txtCommissionAsFixedPercentageOfTurnOver6.GotFocus, txtDearnessAllowance6.GotFocus, txtDearnessAllowance1.GotFocus, txtBasicSalary12.GotFocus, txtBasicSalary10.GotFocus, txtBasicSalary11.GotFocus, txtBasicSalary5.GotFocus, txtBasicSalary9.GotFocus, txtBasicSalary4.GotFocus, txtBasicSalary8.GotFocus, txtBasicSalary3.GotFocus, txtBasicSalary7.GotFocus, txtBasicSalary2.GotFocus, txtBasicSalary6.GotFocus, txtBasicSalary1.GotFocus, txtRentPaid12.GotFocus, txtRentPaid10.GotFocus, txtRentPaid11.GotFocus, txtRentPaid5.GotFocus, txtRentPaid9.GotFocus, txtRentPaid4.GotFocus, txtRentPaid8.GotFocus, txtRentPaid3.GotFocus, txtRentPaid7.GotFocus, txtRentPaid2.GotFocus, txtRentPaid6.GotFocus, txtRentPaid1.GotFocus, txtHraReceived12.GotFocus, txtHraReceived10.GotFocus, txtHraReceived11.GotFocus, txtHraReceived5.GotFocus, txtHraReceived9.GotFocus, txtHraReceived4.GotFocus, txtHraReceived8.GotFocus, txtHraReceived3.GotFocus, txtHraReceived7.GotFocus, txtHraReceived2.GotFocus, txtHraReceived6.GotFocus, txtHraReceived1.GotFocus, txtCommissionAsFixedPercentageOfTurnOver1.GotFocus
        ' Only the name is stored; KeyDown finds the control again by this name.
        SelectedTextBox = sender.name
    End Sub
    Private Sub frmHouseRentAllowance_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Key code 27 is Escape, which closes the form.
        If e.KeyCode = 27 Then Me.Close()
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            Dim ctrl As Control = Nothing
            Dim I As New Object
            ' Searches all nested controls; the value is used only when exactly one control has
            ' that name.
            I = Me.Controls.Find(SelectedTextBox, True)
            If I.Length = 1 Then ctrl = I(0)
            If Not ctrl.ContainsFocus Then Exit Sub
            ' The value is read according to the control type. Text is parsed through
            ' CheckNumericValue, a dropdown gives its SelectedIndex, and a checkbox's Checked
            ' converts to a Double, where True becomes -1.
            Dim selectedValue As Double = CheckNumericValue(ctrl.Text)
            If TypeOf ctrl Is Telerik.WinControls.UI.RadTextBox Then
                selectedValue = CheckNumericValue(DirectCast(ctrl, Telerik.WinControls.UI.RadTextBox).Text)
            ElseIf TypeOf ctrl Is Telerik.WinControls.UI.RadDropDownList Then
                selectedValue = DirectCast(ctrl, Telerik.WinControls.UI.RadDropDownList).SelectedIndex
            ElseIf TypeOf ctrl Is CheckBox Then
                selectedValue = DirectCast(ctrl, CheckBox).Checked
            End If
            Dim ctrlType As String = ""
            ' Splits the name into its number and its stem. For example, "txtRentPaid3" gives
            ' CurrentItem 3 and ctrlName "txtRentPaid". The loop then updates txtRentPaid4 through
            ' txtRentPaid12 and skips any disabled box.
            Dim CurrentItem As Integer = CInt(Regex.Match(SelectedTextBox, "\d+").Value)
            Dim ctrlName As String = Regex.Replace(SelectedTextBox, "\d+", "")
            ' Only the monthly grid in Panel1 is scanned. The stems are compared in lower case.
            For Each c As Control In SplitPanelSalary.Panel1.Controls
                ctrlType = Regex.Replace(c.Name, "\d+", "")
                If ctrlType.ToLower = ctrlName.ToLower Then
                    If CInt(Regex.Match(c.Name, "\d+").Value) > CurrentItem Then
                        If c.Enabled = True Then
                            If TypeOf c Is Telerik.WinControls.UI.RadTextBox Then
                                ' The Double is turned into text when it is assigned, so 1500 is
                                ' shown as "1500".
                                DirectCast(c, Telerik.WinControls.UI.RadTextBox).Text = selectedValue
                            ElseIf TypeOf c Is Telerik.WinControls.UI.RadDropDownList Then
                                DirectCast(c, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = selectedValue
                            ElseIf TypeOf ctrl Is CheckBox Then
                                DirectCast(c, CheckBox).Checked = selectedValue
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub
    Public Sub FillDropdowns(obj As Telerik.WinControls.UI.RadDropDownList, dt As DataTable)
        ' Each dropdown is bound to its own copy of the table, wrapped in a new DataView. If every
        ' list shared one source, choosing a city type in one list would move the selection in the
        ' others.
        obj.DataSource = New DataView(dt.Copy)
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
    End Sub
    ''' <summary>
    ''' Fills all thirteen dropdowns, ddlistCitytypes0 through ddlistCitytypes12, from the same
    ''' table of city types.
    ''' </summary>
    Public Sub FillCityTypes()
        FillDropdowns(ddlistCitytypes0, ClientAllowanceHRDetails.ddlistCitytypes)
        FillDropdowns(ddlistCitytypes1, ClientAllowanceHRDetails.ddlistCitytypes)
        FillDropdowns(ddlistCitytypes2, ClientAllowanceHRDetails.ddlistCitytypes)
        FillDropdowns(ddlistCitytypes3, ClientAllowanceHRDetails.ddlistCitytypes)
        FillDropdowns(ddlistCitytypes4, ClientAllowanceHRDetails.ddlistCitytypes)
        FillDropdowns(ddlistCitytypes5, ClientAllowanceHRDetails.ddlistCitytypes)
        FillDropdowns(ddlistCitytypes6, ClientAllowanceHRDetails.ddlistCitytypes)
        FillDropdowns(ddlistCitytypes7, ClientAllowanceHRDetails.ddlistCitytypes)
        FillDropdowns(ddlistCitytypes8, ClientAllowanceHRDetails.ddlistCitytypes)
        FillDropdowns(ddlistCitytypes9, ClientAllowanceHRDetails.ddlistCitytypes)
        FillDropdowns(ddlistCitytypes10, ClientAllowanceHRDetails.ddlistCitytypes)
        FillDropdowns(ddlistCitytypes11, ClientAllowanceHRDetails.ddlistCitytypes)
        FillDropdowns(ddlistCitytypes12, ClientAllowanceHRDetails.ddlistCitytypes)
    End Sub

    Public Function CheckNumericValue(strValue) As Double
        ' A numeric input comes back as a Double and anything else as 0. For example, "1500" gives
        ' 1500.0, while "abc" or an empty string gives 0.
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function
    Public Sub ClearForm()
        ' With this setting, an error on one control is skipped and the loop goes on to the next
        ' control.
        On Error Resume Next
        ' Resets every text box in both the monthly grid and the annual grid to "0". Dropdowns and
        ' other controls keep their values.
        For Each c As Control In SplitPanelSalary.Panel1.Controls
            If TypeOf c Is Telerik.WinControls.UI.RadTextBox Then
                c.Text = "0"
            End If
        Next
        For Each c As Control In SplitPanelSalary.Panel2.Controls
            If TypeOf c Is Telerik.WinControls.UI.RadTextBox Then
                c.Text = "0"
            End If
        Next
    End Sub
    ''' <summary>
    ''' CheckedChanged fires both when the radio is checked and when it is unchecked. The panels
    ''' flip either way, but data is reloaded only when this radio becomes checked after Load. A new
    ''' details object is built with the yearly flag False, then AllowanceHRTab(False) is called.
    ''' </summary>
    Private Sub RadioMonthly_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioMonthly.CheckedChanged
        SplitPanelSalary.Panel2Collapsed = True
        SplitPanelSalary.Panel1Collapsed = False
        If IsFormLoaded = True And RadioMonthly.Checked = True Then
            ClientAllowanceHRDetails = New DataAccessLayer.ClsClientAllowanceHRDetails2021(ParentRefID, PeriodTypeID, False, My.Settings.gCurrentUserID, False)
            AllowanceHRTab(False)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the monthly handler. It shows the annual grid and rebuilds the details object with
    ''' the yearly flag True before calling AllowanceHRTab(True).
    ''' </summary>
    Private Sub RadioAnnually_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioAnnually.CheckedChanged
        SplitPanelSalary.Panel1Collapsed = True
        SplitPanelSalary.Panel2Collapsed = False
        If IsFormLoaded = True And RadioAnnually.Checked = True Then
            ClientAllowanceHRDetails = New DataAccessLayer.ClsClientAllowanceHRDetails2021(ParentRefID, PeriodTypeID, True, My.Settings.gCurrentUserID, False)
            AllowanceHRTab(True)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class

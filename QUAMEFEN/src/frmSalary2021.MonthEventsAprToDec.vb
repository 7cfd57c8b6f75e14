' Handles the salary form's tab switching, its monthly and annual toggle, and the per-month entry
' boxes for April through December. Changing tabs first runs SelectedPageChanging, which either
' asks about unsaved edits or saves the tab being left. SelectedPageChanged then records the new
' page name in tabSelected and calls fillForm to load that tab. Every text change in a month's
' boxes cleans the edited box and copies all eleven boxes of that month into one slot of the
' ClientSalaryObject arrays, slot 0 for April up to slot 8 for December, before that month's sum
' routine runs. CheckNumericValue is the shared converter, and it also sets IsFormDirty, which the
' tab-change prompt later checks.
Option Compare Text

#Region "Imports"

Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

#End Region

Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

#Region "Fill Salary Form"

    ''' <summary>
    ''' This event runs before the page changes, so tabSelected still holds the name of the tab
    ''' being left, and the saves below act on that outgoing tab. Nothing happens until IsFormLoaded
    ''' is set, so page changes made while the form is being built neither prompt nor save.
    ''' </summary>
    Private Sub TabPageView_SelectedPageChanging(sender As Object, e As Telerik.WinControls.UI.RadPageViewCancelEventArgs) Handles TabPageView.SelectedPageChanging
        If IsFormLoaded Then
            If IsFormDirty Then
                ' Answering Yes discards the pending edits: the dirty flag is cleared and the
                ' switch goes ahead with no save. Answering No sets e.Cancel, so the user stays on
                ' the current tab with the edits still in the boxes.
                If ShowMessage("Do you want to switching Tab, without save changes?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    IsFormDirty = False
                    Exit Sub
                Else
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            ' These save calls run only when there were no pending edits to prompt about.
            If IsSalaryFormShown Then
                ' Select Case compares text under Option Compare Text, so case is ignored.
                ' Spelling must still match the page names exactly, including tabPerqiusite, or no
                ' save runs for that tab.
                Select Case tabSelected
                    Case "tabSalary"
                        Call Me.SaveData(False)
                    Case "tabAllowances"
                        Call Me.SaveAllowanceData(False)
                    Case "tabPerqiusite"
                        Call Me.SavePerquisiteData(False)
                    Case "tabRetirement"
                        Call Me.SaveGratuityData(False)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' This event fires after the switch, so tabSelected is updated here and not in
    ''' SelectedPageChanging, which needs the old name. The page is cast to Control to read its
    ''' Name, and fillForm then loads the new tab using the form's current IsYearly value.
    ''' </summary>
    Private Sub TabPageView_SelectedPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPageView.SelectedPageChanged
        If IsFormLoaded Then
            tabSelected = CType(TabPageView.SelectedPage, Control).Name
            Call Me.fillForm(Me.IsYearly)
        End If
    End Sub
    ''' <summary>
    ''' Loads the tab named by tabSelected and then makes it the selected page. The Salary tab is
    ''' filled with the form's IsYearly flag. The other three tabs also get their mouse-move
    ''' handlers attached after filling. If tabSelected matches no case, the only effect is that the
    ''' tab close buttons are hidden.
    ''' </summary>
    Public Sub fillForm(Optional ByVal IsYear As Boolean = False)
        TabPageView.ViewElement.ShowItemCloseButton = False
        Select Case tabSelected
            Case "tabSalary"
                Call Me.SalaryTab(Me.IsYearly)
                Me.TabPageView.SelectedPage = Me.TabPageView.Pages(tabSelected)
                ' The page is chosen by name and then selected by position. The page order must
                ' therefore stay salary, allowances, perquisites, retirement for both steps to
                ' land on the same page. The same holds for indexes 1 to 3 below.
                Me.TabPageView.Pages(0).Select()
            Case "tabAllowances"
                Call Me.AllowanceTab()
                Me.TabPageView.SelectedPage = Me.TabPageView.Pages(tabSelected)
                Me.TabPageView.Pages(1).Select()
                AddMouseMoveHandlerAllowances()
            Case "tabPerqiusite"
                Call Me.PerquisitesTab()
                Me.TabPageView.SelectedPage = Me.TabPageView.Pages(tabSelected)
                Me.TabPageView.Pages(2).Select()
                AddMouseMoveHandlerPerquisite()
            Case "tabRetirement"
                Call Me.RetirementBenefitTab()
                Me.TabPageView.SelectedPage = Me.TabPageView.Pages(tabSelected)
                Me.TabPageView.Pages(3).Select()
                AddMouseMoveHandlerRetirement()
        End Select
    End Sub

    ''' <summary>
    ''' Converts any value to a Double and yields 0 for anything IsNumeric rejects. For example,
    ''' "12.5" gives 12.5 and "12.5.3" gives 0. It also sets IsFormDirty once the form has loaded,
    ''' so every read through this function counts as a change, not only a user edit. IIf evaluates
    ''' both branches and returns Object, which is converted to Double on return.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        If IsFormLoaded Then IsFormDirty = True
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function

    ''' <summary>
    ''' Clamps negative values to 0 before any conversion: -40 returns 0 and 250 returns 250. Only
    ''' the non-negative path goes through CheckNumericValue, so a clamped value does not set
    ''' IsFormDirty.
    ''' </summary>
    Public Function SetLowerLimit(ByVal strValue As Object) As Double
        If strValue < 0 Then
            Return 0
        Else
            Return CheckNumericValue(strValue)
        End If
    End Function

    ''' <summary>
    ''' Shows the monthly panel (Panel1) and hides the annual one. This layout change runs even
    ''' before the form has loaded.
    ''' </summary>
    Private Sub RadioMonthly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioMonthly.CheckedChanged
        SplitPanelSalary.Panel2Collapsed = True
        SplitPanelSalary.Panel1Collapsed = False
        ' CheckedChanged also fires when this radio button is unchecked, so the Checked test
        ' limits the refill to the button just selected. fillForm reloads the current tab, and
        ' SalaryTab is then run again explicitly with False.
        If IsFormLoaded And RadioMonthly.Checked Then
            Call Me.fillForm()
            Call Me.SalaryTab(False)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the monthly handler: it shows the annual panel (Panel2) instead.
    ''' </summary>
    Private Sub RadioAnnually_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioAnnually.CheckedChanged
        SplitPanelSalary.Panel1Collapsed = True
        SplitPanelSalary.Panel2Collapsed = False
        ' Only the newly checked button refills: fillForm runs with True, and then SalaryTab runs
        ' explicitly with True.
        If IsFormLoaded And RadioAnnually.Checked Then
            Call Me.fillForm(True)
            Call Me.SalaryTab(True)
        End If
    End Sub

    ''' <summary>
    ''' Resets every RadTextBox that sits directly in either salary panel to "0". Boxes nested
    ''' inside another container are not reached, because only each panel's own Controls collection
    ''' is walked. Each assignment raises TextChanged, so for boxes wired to the month handlers
    ''' below the zeros are also copied into ClientSalaryObject, and IsFormDirty is set once the
    ''' form has loaded. On Error Resume Next keeps the loops going past any control that raises an
    ''' error.
    ''' </summary>
    Public Sub ClearSalaryForm()
        On Error Resume Next
        Dim ctrl As Control
        For Each ctrl In SplitPanelSalary.Panel1.Controls
            If TypeOf ctrl Is RadTextBox Then
                ctrl.Text = "0"
            End If
        Next
        For Each ctrl In SplitPanelSalary.Panel2.Controls
            If TypeOf ctrl Is RadTextBox Then
                ctrl.Text = "0"
            End If
        Next

    End Sub

    ''' <summary>
    ''' April handler, for all eleven April boxes: the control suffix 1 maps to array slot 0, and
    ''' every later month is shifted the same way. Whichever box changed, only that sender is
    ''' cleaned, and then all eleven boxes are read again.
    ''' </summary>
    Private Sub txtBasicSalary1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtBasicSalary1.TextChanged, txtDearnessAllowance1.TextChanged, txtDearnessAllowanceNotInTermsOf1.TextChanged _
    , txtCommissionFixed1.TextChanged, txtCommissionTurnoverPercentage1.TextChanged, txtBonus1.TextChanged _
    , txtAdvanceSalary1.TextChanged, txtArrearsOfSalary1.TextChanged, txtLeaveSalaryBeforeRetirement1.TextChanged _
    , txtAnyOtherSalary1.TextChanged, txtTotal1.TextChanged

        ' Ignored until IsFormLoaded is set, so filling the boxes during load does not clean them,
        ' copy them into ClientSalaryObject or mark the form dirty.
        If IsFormLoaded Then
            ' The pattern removes lowercase letters and every run of non-word characters other
            ' than dots, such as commas, spaces and minus signs. For example, "1,200" becomes "1200". Uppercase
            ' letters are not matched, because Option Compare Text does not affect Regex. Any text
            ' still non-numeric becomes 0. Assigning Text re-enters this handler. On the second
            ' pass the text is already clean, so it maps to the same value.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ' Every box of the month is read here, not just the sender, and each read sets
            ' IsFormDirty through CheckNumericValue. Text such as "12.5.3" keeps its dots after
            ' the cleaning above, fails IsNumeric and is written back as 0 before this copy.
            ClientSalaryObject.txtBasicSalary(0) = CheckNumericValue(txtBasicSalary1.Text)
            ClientSalaryObject.txtDearnessAllowance(0) = CheckNumericValue(txtDearnessAllowance1.Text)
            ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(0) = CheckNumericValue(txtDearnessAllowanceNotInTermsOf1.Text)
            ClientSalaryObject.txtCommissionTurnoverPercentage(0) = CheckNumericValue(txtCommissionTurnoverPercentage1.Text)
            ClientSalaryObject.txtCommissionFixed(0) = CheckNumericValue(txtCommissionFixed1.Text)
            ClientSalaryObject.txtBonus(0) = CheckNumericValue(txtBonus1.Text)
            ClientSalaryObject.txtAdvanceSalary(0) = CheckNumericValue(txtAdvanceSalary1.Text)
            ClientSalaryObject.txtArrearsOfSalary(0) = CheckNumericValue(txtArrearsOfSalary1.Text)
            ClientSalaryObject.txtLeaveSalaryBeforeRetirement(0) = CheckNumericValue(txtLeaveSalaryBeforeRetirement1.Text)
            ClientSalaryObject.txtAnyOtherSalary(0) = CheckNumericValue(txtAnyOtherSalary1.Text)
            ' txtTotal is one of the watched boxes and is stored like the others, so slot 0 of
            ' txtTotal holds whatever the total box shows at this moment.
            ClientSalaryObject.txtTotal(0) = CheckNumericValue(txtTotal1.Text)
            ' Runs only after all eleven April values are stored, so the April sum routine always
            ' sees a complete slot.
            SumFieldsMonthApril()

        End If
    End Sub
    ''' <summary>
    ''' May handler: the same steps as April, with control suffix 2 and slot 1. sender is typed
    ''' Object, so sender.Text is late-bound, and any control wired to this handler must expose a
    ''' Text property.
    ''' </summary>
    Private Sub txtBasicSalary2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtBasicSalary2.TextChanged, txtDearnessAllowance2.TextChanged, txtDearnessAllowanceNotInTermsOf2.TextChanged _
    , txtCommissionFixed2.TextChanged, txtCommissionTurnoverPercentage2.TextChanged, txtBonus2.TextChanged _
    , txtAdvanceSalary2.TextChanged, txtArrearsOfSalary2.TextChanged, txtLeaveSalaryBeforeRetirement2.TextChanged _
    , txtAnyOtherSalary2.TextChanged, txtTotal2.TextChanged

        If IsFormLoaded Then
            ' Cleaning writes back to sender.Text, which raises this same handler again. The
            ' nested pass finds numeric text and copies the slot. The outer pass then copies it
            ' again, so slot 1 ends up with the cleaned values in either case.
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))


            ClientSalaryObject.txtBasicSalary(1) = CheckNumericValue(txtBasicSalary2.Text)
            ClientSalaryObject.txtDearnessAllowance(1) = CheckNumericValue(txtDearnessAllowance2.Text)
            ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(1) = CheckNumericValue(txtDearnessAllowanceNotInTermsOf2.Text)
            ClientSalaryObject.txtCommissionTurnoverPercentage(1) = CheckNumericValue(txtCommissionTurnoverPercentage2.Text)
            ClientSalaryObject.txtCommissionFixed(1) = CheckNumericValue(txtCommissionFixed2.Text)
            ClientSalaryObject.txtBonus(1) = CheckNumericValue(txtBonus2.Text)
            ClientSalaryObject.txtAdvanceSalary(1) = CheckNumericValue(txtAdvanceSalary2.Text)
            ClientSalaryObject.txtArrearsOfSalary(1) = CheckNumericValue(txtArrearsOfSalary2.Text)
            ClientSalaryObject.txtLeaveSalaryBeforeRetirement(1) = CheckNumericValue(txtLeaveSalaryBeforeRetirement2.Text)
            ClientSalaryObject.txtAnyOtherSalary(1) = CheckNumericValue(txtAnyOtherSalary2.Text)
            ClientSalaryObject.txtTotal(1) = CheckNumericValue(txtTotal2.Text)
            ' Only the May sum routine runs here; the other months' slots are left unchanged.
            SumFieldsMonthMay()
        End If
    End Sub


    ''' <summary>
    ''' June handler: control suffix 3, slot 2, then SumFieldsMonthJune.
    ''' </summary>
    Private Sub txtBasicSalary3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
     txtBasicSalary3.TextChanged, txtDearnessAllowance3.TextChanged, txtDearnessAllowanceNotInTermsOf3.TextChanged _
    , txtCommissionFixed3.TextChanged, txtCommissionTurnoverPercentage3.TextChanged, txtBonus3.TextChanged _
    , txtAdvanceSalary3.TextChanged, txtArrearsOfSalary3.TextChanged, txtLeaveSalaryBeforeRetirement3.TextChanged _
    , txtAnyOtherSalary3.TextChanged, txtTotal3.TextChanged

        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))


            ClientSalaryObject.txtBasicSalary(2) = CheckNumericValue(txtBasicSalary3.Text)
            ClientSalaryObject.txtDearnessAllowance(2) = CheckNumericValue(txtDearnessAllowance3.Text)
            ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(2) = CheckNumericValue(txtDearnessAllowanceNotInTermsOf3.Text)
            ClientSalaryObject.txtCommissionTurnoverPercentage(2) = CheckNumericValue(txtCommissionTurnoverPercentage3.Text)
            ClientSalaryObject.txtCommissionFixed(2) = CheckNumericValue(txtCommissionFixed3.Text)
            ClientSalaryObject.txtBonus(2) = CheckNumericValue(txtBonus3.Text)
            ClientSalaryObject.txtAdvanceSalary(2) = CheckNumericValue(txtAdvanceSalary3.Text)
            ClientSalaryObject.txtArrearsOfSalary(2) = CheckNumericValue(txtArrearsOfSalary3.Text)
            ClientSalaryObject.txtLeaveSalaryBeforeRetirement(2) = CheckNumericValue(txtLeaveSalaryBeforeRetirement3.Text)
            ClientSalaryObject.txtAnyOtherSalary(2) = CheckNumericValue(txtAnyOtherSalary3.Text)
            ClientSalaryObject.txtTotal(2) = CheckNumericValue(txtTotal3.Text)
            ' Runs after slot 2 is complete, like the April and May handlers.
            SumFieldsMonthJune()
        End If
    End Sub
    ''' <summary>
    ''' July handler: control suffix 4, slot 3, then SumFieldsMonthJuly.
    ''' </summary>
    Private Sub txtBasicSalary4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
     txtBasicSalary4.TextChanged, txtDearnessAllowance4.TextChanged, txtDearnessAllowanceNotInTermsOf4.TextChanged _
    , txtCommissionFixed4.TextChanged, txtCommissionTurnoverPercentage4.TextChanged, txtBonus4.TextChanged _
    , txtAdvanceSalary4.TextChanged, txtArrearsOfSalary4.TextChanged, txtLeaveSalaryBeforeRetirement4.TextChanged _
    , txtAnyOtherSalary4.TextChanged, txtTotal4.TextChanged

        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))


            ClientSalaryObject.txtBasicSalary(3) = CheckNumericValue(txtBasicSalary4.Text)
            ClientSalaryObject.txtDearnessAllowance(3) = CheckNumericValue(txtDearnessAllowance4.Text)
            ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(3) = CheckNumericValue(txtDearnessAllowanceNotInTermsOf4.Text)
            ClientSalaryObject.txtCommissionTurnoverPercentage(3) = CheckNumericValue(txtCommissionTurnoverPercentage4.Text)
            ClientSalaryObject.txtCommissionFixed(3) = CheckNumericValue(txtCommissionFixed4.Text)
            ClientSalaryObject.txtBonus(3) = CheckNumericValue(txtBonus4.Text)
            ClientSalaryObject.txtAdvanceSalary(3) = CheckNumericValue(txtAdvanceSalary4.Text)
            ClientSalaryObject.txtArrearsOfSalary(3) = CheckNumericValue(txtArrearsOfSalary4.Text)
            ClientSalaryObject.txtLeaveSalaryBeforeRetirement(3) = CheckNumericValue(txtLeaveSalaryBeforeRetirement4.Text)
            ClientSalaryObject.txtAnyOtherSalary(3) = CheckNumericValue(txtAnyOtherSalary4.Text)
            ClientSalaryObject.txtTotal(3) = CheckNumericValue(txtTotal4.Text)
            SumFieldsMonthJuly()
        End If
    End Sub
    ''' <summary>
    ''' August handler: control suffix 5, slot 4, then SumFieldsMonthAugust.
    ''' </summary>
    Private Sub txtBasicSalary5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
     txtBasicSalary5.TextChanged, txtDearnessAllowance5.TextChanged, txtDearnessAllowanceNotInTermsOf5.TextChanged _
    , txtCommissionFixed5.TextChanged, txtCommissionTurnoverPercentage5.TextChanged, txtBonus5.TextChanged _
    , txtAdvanceSalary5.TextChanged, txtArrearsOfSalary5.TextChanged, txtLeaveSalaryBeforeRetirement5.TextChanged _
    , txtAnyOtherSalary5.TextChanged, txtTotal5.TextChanged

        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))


            ClientSalaryObject.txtBasicSalary(4) = CheckNumericValue(txtBasicSalary5.Text)
            ClientSalaryObject.txtDearnessAllowance(4) = CheckNumericValue(txtDearnessAllowance5.Text)
            ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(4) = CheckNumericValue(txtDearnessAllowanceNotInTermsOf5.Text)
            ClientSalaryObject.txtCommissionTurnoverPercentage(4) = CheckNumericValue(txtCommissionTurnoverPercentage5.Text)
            ClientSalaryObject.txtCommissionFixed(4) = CheckNumericValue(txtCommissionFixed5.Text)
            ClientSalaryObject.txtBonus(4) = CheckNumericValue(txtBonus5.Text)
            ClientSalaryObject.txtAdvanceSalary(4) = CheckNumericValue(txtAdvanceSalary5.Text)
            ClientSalaryObject.txtArrearsOfSalary(4) = CheckNumericValue(txtArrearsOfSalary5.Text)
            ClientSalaryObject.txtLeaveSalaryBeforeRetirement(4) = CheckNumericValue(txtLeaveSalaryBeforeRetirement5.Text)
            ClientSalaryObject.txtAnyOtherSalary(4) = CheckNumericValue(txtAnyOtherSalary5.Text)
            ClientSalaryObject.txtTotal(4) = CheckNumericValue(txtTotal5.Text)
            ' Only August's sum is recalculated; a change here leaves the other months' stored
            ' values untouched.
            SumFieldsMonthAugust()
        End If
    End Sub
    ''' <summary>
    ''' September handler: control suffix 6, slot 5, then SumFieldsMonthSeptember.
    ''' </summary>
    Private Sub txtBasicSalary6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
      txtBasicSalary6.TextChanged, txtDearnessAllowance6.TextChanged, txtDearnessAllowanceNotInTermsOf6.TextChanged _
    , txtCommissionFixed6.TextChanged, txtCommissionTurnoverPercentage6.TextChanged, txtBonus6.TextChanged _
    , txtAdvanceSalary6.TextChanged, txtArrearsOfSalary6.TextChanged, txtLeaveSalaryBeforeRetirement6.TextChanged _
    , txtAnyOtherSalary6.TextChanged, txtTotal6.TextChanged

        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))


            ClientSalaryObject.txtBasicSalary(5) = CheckNumericValue(txtBasicSalary6.Text)
            ClientSalaryObject.txtDearnessAllowance(5) = CheckNumericValue(txtDearnessAllowance6.Text)
            ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(5) = CheckNumericValue(txtDearnessAllowanceNotInTermsOf6.Text)
            ClientSalaryObject.txtCommissionTurnoverPercentage(5) = CheckNumericValue(txtCommissionTurnoverPercentage6.Text)
            ClientSalaryObject.txtCommissionFixed(5) = CheckNumericValue(txtCommissionFixed6.Text)
            ClientSalaryObject.txtBonus(5) = CheckNumericValue(txtBonus6.Text)
            ClientSalaryObject.txtAdvanceSalary(5) = CheckNumericValue(txtAdvanceSalary6.Text)
            ClientSalaryObject.txtArrearsOfSalary(5) = CheckNumericValue(txtArrearsOfSalary6.Text)
            ClientSalaryObject.txtLeaveSalaryBeforeRetirement(5) = CheckNumericValue(txtLeaveSalaryBeforeRetirement6.Text)
            ClientSalaryObject.txtAnyOtherSalary(5) = CheckNumericValue(txtAnyOtherSalary6.Text)
            ClientSalaryObject.txtTotal(5) = CheckNumericValue(txtTotal6.Text)
            SumFieldsMonthSeptember()
        End If
    End Sub
    ''' <summary>
    ''' October handler: control suffix 7, slot 6, then SumFieldsMonthOctober.
    ''' </summary>
    Private Sub txtBasicSalary7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
      txtBasicSalary7.TextChanged, txtDearnessAllowance7.TextChanged, txtDearnessAllowanceNotInTermsOf7.TextChanged _
     , txtCommissionFixed7.TextChanged, txtCommissionTurnoverPercentage7.TextChanged, txtBonus7.TextChanged _
     , txtAdvanceSalary7.TextChanged, txtArrearsOfSalary7.TextChanged, txtLeaveSalaryBeforeRetirement7.TextChanged _
     , txtAnyOtherSalary7.TextChanged, txtTotal7.TextChanged

        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ClientSalaryObject.txtBasicSalary(6) = CheckNumericValue(txtBasicSalary7.Text)
            ClientSalaryObject.txtDearnessAllowance(6) = CheckNumericValue(txtDearnessAllowance7.Text)
            ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(6) = CheckNumericValue(txtDearnessAllowanceNotInTermsOf7.Text)
            ClientSalaryObject.txtCommissionTurnoverPercentage(6) = CheckNumericValue(txtCommissionTurnoverPercentage7.Text)
            ClientSalaryObject.txtCommissionFixed(6) = CheckNumericValue(txtCommissionFixed7.Text)
            ClientSalaryObject.txtBonus(6) = CheckNumericValue(txtBonus7.Text)
            ClientSalaryObject.txtAdvanceSalary(6) = CheckNumericValue(txtAdvanceSalary7.Text)
            ClientSalaryObject.txtArrearsOfSalary(6) = CheckNumericValue(txtArrearsOfSalary7.Text)
            ClientSalaryObject.txtLeaveSalaryBeforeRetirement(6) = CheckNumericValue(txtLeaveSalaryBeforeRetirement7.Text)
            ClientSalaryObject.txtAnyOtherSalary(6) = CheckNumericValue(txtAnyOtherSalary7.Text)
            ClientSalaryObject.txtTotal(6) = CheckNumericValue(txtTotal7.Text)
            ' The sum routine is called once per text change, including the nested change raised
            ' when the box text is cleaned.
            SumFieldsMonthOctober()
        End If
    End Sub
    ''' <summary>
    ''' November handler: control suffix 8, slot 7, then SumFieldsMonthNovember.
    ''' </summary>
    Private Sub txtBasicSalary8_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
      txtBasicSalary8.TextChanged, txtDearnessAllowance8.TextChanged, txtDearnessAllowanceNotInTermsOf8.TextChanged _
     , txtCommissionFixed8.TextChanged, txtCommissionTurnoverPercentage8.TextChanged, txtBonus8.TextChanged _
     , txtAdvanceSalary8.TextChanged, txtArrearsOfSalary8.TextChanged, txtLeaveSalaryBeforeRetirement8.TextChanged _
     , txtAnyOtherSalary8.TextChanged, txtTotal8.TextChanged

        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            ClientSalaryObject.txtBasicSalary(7) = CheckNumericValue(txtBasicSalary8.Text)
            ClientSalaryObject.txtDearnessAllowance(7) = CheckNumericValue(txtDearnessAllowance8.Text)
            ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(7) = CheckNumericValue(txtDearnessAllowanceNotInTermsOf8.Text)
            ClientSalaryObject.txtCommissionTurnoverPercentage(7) = CheckNumericValue(txtCommissionTurnoverPercentage8.Text)
            ClientSalaryObject.txtCommissionFixed(7) = CheckNumericValue(txtCommissionFixed8.Text)
            ClientSalaryObject.txtBonus(7) = CheckNumericValue(txtBonus8.Text)
            ClientSalaryObject.txtAdvanceSalary(7) = CheckNumericValue(txtAdvanceSalary8.Text)
            ClientSalaryObject.txtArrearsOfSalary(7) = CheckNumericValue(txtArrearsOfSalary8.Text)
            ClientSalaryObject.txtLeaveSalaryBeforeRetirement(7) = CheckNumericValue(txtLeaveSalaryBeforeRetirement8.Text)
            ClientSalaryObject.txtAnyOtherSalary(7) = CheckNumericValue(txtAnyOtherSalary8.Text)
            ClientSalaryObject.txtTotal(7) = CheckNumericValue(txtTotal8.Text)
            SumFieldsMonthNovember()
        End If
    End Sub

    ''' <summary>
    ''' December handler: control suffix 9 and slot 8, the highest slot written by these handlers.
    ''' </summary>
    Private Sub txtBasicSalary9_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       txtBasicSalary9.TextChanged, txtDearnessAllowance9.TextChanged, txtDearnessAllowanceNotInTermsOf9.TextChanged _
     , txtCommissionFixed9.TextChanged, txtCommissionTurnoverPercentage9.TextChanged, txtBonus9.TextChanged _
     , txtAdvanceSalary9.TextChanged, txtArrearsOfSalary9.TextChanged, txtLeaveSalaryBeforeRetirement9.TextChanged _
     , txtAnyOtherSalary9.TextChanged, txtTotal9.TextChanged

        If IsFormLoaded Then
            If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))


            ClientSalaryObject.txtBasicSalary(8) = CheckNumericValue(txtBasicSalary9.Text)
            ClientSalaryObject.txtDearnessAllowance(8) = CheckNumericValue(txtDearnessAllowance9.Text)
            ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(8) = CheckNumericValue(txtDearnessAllowanceNotInTermsOf9.Text)
            ClientSalaryObject.txtCommissionTurnoverPercentage(8) = CheckNumericValue(txtCommissionTurnoverPercentage9.Text)
            ClientSalaryObject.txtCommissionFixed(8) = CheckNumericValue(txtCommissionFixed9.Text)
            ClientSalaryObject.txtBonus(8) = CheckNumericValue(txtBonus9.Text)
            ClientSalaryObject.txtAdvanceSalary(8) = CheckNumericValue(txtAdvanceSalary9.Text)
            ClientSalaryObject.txtArrearsOfSalary(8) = CheckNumericValue(txtArrearsOfSalary9.Text)
            ClientSalaryObject.txtLeaveSalaryBeforeRetirement(8) = CheckNumericValue(txtLeaveSalaryBeforeRetirement9.Text)
            ClientSalaryObject.txtAnyOtherSalary(8) = CheckNumericValue(txtAnyOtherSalary9.Text)
            ClientSalaryObject.txtTotal(8) = CheckNumericValue(txtTotal9.Text)
            ' Runs only after the full December slot is stored, keeping the same order as every
            ' earlier month.
            SumFieldsMonthDecember()
        End If
    End Sub


#End Region


End Class

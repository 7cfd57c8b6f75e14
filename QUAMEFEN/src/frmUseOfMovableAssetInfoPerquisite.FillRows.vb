' Loads a year of movable-asset perquisite data into the form and keeps each month's taxable
' amount current as the user edits it. PerquisiteUseOfMovableAssetInfoFill builds a fresh details
' object from ParentRefID, the current user and PerquisiteName. It copies each month's used flag,
' rent, recovery and perquisite value into the controls suffixed 1 to 12, where the array index is
' the suffix minus one, and sets the two input boxes to "Enabled" only for ticked months. The
' TextChanged handlers for months one to four act only once IsFormLoaded is True. Each one cleans
' the edited text, writes that month's inputs into the same details object, recomputes the value
' through Perquisites, stores it and calls FreeEducationInfoSumFunc, so the object must be
' assigned before any handler passes its IsFormLoaded check.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports DataAccessLayer
Imports DataAccessLayer.ClsSalaryCalculation
Imports DataAccessLayer.ClsSalaryCalculation.Perquisites
Imports System.Text.RegularExpressions
Partial Public Class frmUseOfMovableAssetInfoPerquisite : Inherits Telerik.WinControls.UI.RadForm

#Region "Procedure Definitions"


    Public Sub PerquisiteUseOfMovableAssetInfoFill()
        ' A blank or whitespace-only PerquisiteName returns at once, leaving the details object
        ' and every control as they were.
        If PerquisiteName.Trim = "" Then Exit Sub

        ' Replaces any earlier details object; the handlers below read and write whichever
        ' instance this field holds, so from here on they act on the reloaded data.
        UseOfMovableAssetInfoPerquisiteDetails = New ClsClientUseOfMovableAssetInfoPerquisiteDetails2021(Me.ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)

        ' Month one is index 0, and each control suffix n maps to index n - 1 throughout. The
        ' check box is set before the text boxes, so a month-one handler raised by the assignments
        ' below already sees the loaded flag.
        Me.CheckBox1.Checked = UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(0)

        ' Numeric values reach Text through implicit conversion. When IsFormLoaded is already
        ' True, these assignments raise txtSalary1_TextChanged, which writes all month-one inputs
        ' back from whatever the controls hold at that moment and recomputes txtTP1.
        Me.txtRentPaid1.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(0)
        Me.txtAmoRec1.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)

        ' The stored perquisite value is shown as loaded; it is recalculated only when a handler
        ' runs.
        Me.txtTP1.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(0)
        ' For an unticked month, both input boxes are passed "Disabled" while keeping their loaded
        ' amounts; txtTP1 keeps its loaded value in either branch.
        If Me.CheckBox1.Checked = False Then
            Me.EnableDisableControl(Me.txtAmoRec1, "Disabled")
            Me.EnableDisableControl(Me.txtRentPaid1, "Disabled")
        Else
            Me.EnableDisableControl(Me.txtAmoRec1, "Enabled")
            Me.EnableDisableControl(Me.txtRentPaid1, "Enabled")
        End If
        ' Month two repeats the month-one steps with index 1, and the same steps continue through
        ' index 11 for CheckBox12.
        Me.CheckBox2.Checked = UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(1)

        Me.txtRentPaid2.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(1)
        Me.txtAmoRec2.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
        Me.txtTP2.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(1)
        If Me.CheckBox2.Checked = False Then
            Me.EnableDisableControl(Me.txtAmoRec2, "Disabled")
            Me.EnableDisableControl(Me.txtRentPaid2, "Disabled")
        Else
            Me.EnableDisableControl(Me.txtAmoRec2, "Enabled")
            Me.EnableDisableControl(Me.txtRentPaid2, "Enabled")
        End If
        Me.CheckBox3.Checked = UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(2)

        Me.txtRentPaid3.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(2)
        Me.txtAmoRec3.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
        Me.txtTP3.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(2)
        If Me.CheckBox3.Checked = False Then
            Me.EnableDisableControl(Me.txtAmoRec3, "Disabled")
            Me.EnableDisableControl(Me.txtRentPaid3, "Disabled")
        Else
            Me.EnableDisableControl(Me.txtAmoRec3, "Enabled")
            Me.EnableDisableControl(Me.txtRentPaid3, "Enabled")
        End If
        Me.CheckBox4.Checked = UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(3)

        Me.txtRentPaid4.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(3)
        Me.txtAmoRec4.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
        Me.txtTP4.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(3)
        If Me.CheckBox4.Checked = False Then
            Me.EnableDisableControl(Me.txtAmoRec4, "Disabled")
            Me.EnableDisableControl(Me.txtRentPaid4, "Disabled")
        Else
            Me.EnableDisableControl(Me.txtAmoRec4, "Enabled")
            Me.EnableDisableControl(Me.txtRentPaid4, "Enabled")
        End If
        Me.CheckBox5.Checked = UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(4)

        Me.txtRentPaid5.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(4)
        Me.txtAmoRec5.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
        Me.txtTP5.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(4)
        If Me.CheckBox5.Checked = False Then
            Me.EnableDisableControl(Me.txtAmoRec5, "Disabled")
            Me.EnableDisableControl(Me.txtRentPaid5, "Disabled")
        Else
            Me.EnableDisableControl(Me.txtAmoRec5, "Enabled")
            Me.EnableDisableControl(Me.txtRentPaid5, "Enabled")
        End If
        Me.CheckBox6.Checked = UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(5)

        Me.txtRentPaid6.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(5)
        Me.txtAmoRec6.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
        Me.txtTP6.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(5)
        If Me.CheckBox6.Checked = False Then
            Me.EnableDisableControl(Me.txtAmoRec6, "Disabled")
            Me.EnableDisableControl(Me.txtRentPaid6, "Disabled")
        Else
            Me.EnableDisableControl(Me.txtAmoRec6, "Enabled")
            Me.EnableDisableControl(Me.txtRentPaid6, "Enabled")
        End If
        Me.CheckBox7.Checked = UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(6)

        Me.txtRentPaid7.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(6)
        Me.txtAmoRec7.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
        Me.txtTP7.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(6)
        If Me.CheckBox7.Checked = False Then
            Me.EnableDisableControl(Me.txtAmoRec7, "Disabled")
            Me.EnableDisableControl(Me.txtRentPaid7, "Disabled")
        Else
            Me.EnableDisableControl(Me.txtAmoRec7, "Enabled")
            Me.EnableDisableControl(Me.txtRentPaid7, "Enabled")
        End If
        Me.CheckBox8.Checked = UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(7)

        Me.txtRentPaid8.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(7)
        Me.txtAmoRec8.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
        Me.txtTP8.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(7)
        If Me.CheckBox8.Checked = False Then
            Me.EnableDisableControl(Me.txtAmoRec8, "Disabled")
            Me.EnableDisableControl(Me.txtRentPaid8, "Disabled")
        Else
            Me.EnableDisableControl(Me.txtAmoRec8, "Enabled")
            Me.EnableDisableControl(Me.txtRentPaid8, "Enabled")
        End If
        Me.CheckBox9.Checked = UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(8)

        Me.txtRentPaid9.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(8)
        Me.txtAmoRec9.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
        Me.txtTP9.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(8)
        If Me.CheckBox9.Checked = False Then
            Me.EnableDisableControl(Me.txtAmoRec9, "Disabled")
            Me.EnableDisableControl(Me.txtRentPaid9, "Disabled")
        Else
            Me.EnableDisableControl(Me.txtAmoRec9, "Enabled")
            Me.EnableDisableControl(Me.txtRentPaid9, "Enabled")
        End If
        Me.CheckBox10.Checked = UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(9)

        Me.txtRentPaid10.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(9)
        Me.txtAmoRec10.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
        Me.txtTP10.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(9)
        If Me.CheckBox10.Checked = False Then
            Me.EnableDisableControl(Me.txtAmoRec10, "Disabled")
            Me.EnableDisableControl(Me.txtRentPaid10, "Disabled")
        Else
            Me.EnableDisableControl(Me.txtAmoRec10, "Enabled")
            Me.EnableDisableControl(Me.txtRentPaid10, "Enabled")
        End If
        Me.CheckBox11.Checked = UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(10)

        Me.txtRentPaid11.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(10)
        Me.txtAmoRec11.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
        Me.txtTP11.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(10)
        If Me.CheckBox11.Checked = False Then
            Me.EnableDisableControl(Me.txtAmoRec11, "Disabled")
            Me.EnableDisableControl(Me.txtRentPaid11, "Disabled")
        Else
            Me.EnableDisableControl(Me.txtAmoRec11, "Enabled")
            Me.EnableDisableControl(Me.txtRentPaid11, "Enabled")
        End If
        ' The last slot read is index 11, so each monthly collection on the details object needs
        ' twelve entries.
        Me.CheckBox12.Checked = UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(11)

        Me.txtRentPaid12.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(11)
        Me.txtAmoRec12.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
        Me.txtTP12.Text = UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(11)
        If Me.CheckBox12.Checked = False Then
            Me.EnableDisableControl(Me.txtAmoRec12, "Disabled")
            Me.EnableDisableControl(Me.txtRentPaid12, "Disabled")
        Else
            Me.EnableDisableControl(Me.txtAmoRec12, "Enabled")
            Me.EnableDisableControl(Me.txtRentPaid12, "Enabled")
        End If



        ' The total is recomputed once, after all twelve months are in place.
        FreeEducationInfoSumFunc()

    End Sub


#End Region

#Region "Events"


    ''' <summary>
    ''' Recomputes month one when either of its input boxes changes. Both boxes share this handler,
    ''' so a change in one also re-reads the other's current text.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As System.EventArgs) Handles _
                                  txtAmoRec1.TextChanged, txtRentPaid1.TextChanged

        ' While IsFormLoaded is not True, nothing runs, so text assignments made then leave both
        ' the details object and txtTP1 untouched.
        If Me.IsFormLoaded = True Then

            ' The late-bound sender.name call compiles only with Option Strict off.
            ' String.Contains is ordinal and case-sensitive regardless of Option Compare Text, so
            ' only names containing these exact markers skip the cleaning step.
            If Not sender.name.ToString().Contains("NOP") And
                Not sender.name.ToString().Contains("ddFacilityProvided") And
                Not sender.name.ToString().Contains("CheckBox") Then
                ' Strips lowercase ASCII letters and every run of non-word characters other than
                ' the decimal point before CheckNumericValue. The pattern is case-sensitive and unaffected by Option
                ' Compare Text, so "ab1,250" becomes "1250", while digits, underscores and the decimal point stay.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            End If
            ' Stores the raw SelectedIndex, which is -1 when no facility is selected; the
            ' calculation below passes the same index through CheckNumericValue instead.
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyMovableAssetTypeId(0) = Me.ddFacilityProvided1.SelectedIndex
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(0) = Me.CheckBox1.Checked
            ' Rent and recovery are re-read from both boxes, not only from the sender, and go
            ' through CheckNumericValue before storage.
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(0) = CheckNumericValue(Me.txtRentPaid1.Text)
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(Me.txtAmoRec1.Text)
            ' Only a ticked month is valued. The check box is read here, but toggling it alone
            ' does not raise this handler, since only the two text boxes are bound.
            If Me.CheckBox1.Checked = True Then
                Dim PerquisiteObj As New Perquisites
                With PerquisiteObj
                    Dim PerquisiteMoveableAssetResult As New PerquisiteMoveableAssetResults
                    ' The arguments are the asset type index, the one txtActualCostOfAsset shared
                    ' by every month, this month's rent paid and amount recovered, and an empty
                    ' final string. The TaxableAmount of the result becomes the month's
                    ' perquisite.
                    PerquisiteMoveableAssetResult = .CalculateUseOfMoveableAssetsMonthly(CheckNumericValue(Me.ddFacilityProvided1.SelectedIndex), CheckNumericValue(Me.txtActualCostOfAsset.Text), CheckNumericValue(Me.txtRentPaid1.Text), CheckNumericValue(Me.txtAmoRec1.Text), "")
                    ' txtTP1 is not in this handler's Handles list, so this assignment does not
                    ' re-enter it.
                    Me.txtTP1.Text = PerquisiteMoveableAssetResult.TaxableAmount
                End With
            Else
                ' An unticked month shows 0 whatever its rent and recovery boxes hold, although
                ' those inputs were still stored above.
                Me.txtTP1.Text = 0
            End If
            ' The value is read back from txtTP1's text rather than from the result object, so
            ' both branches store exactly what the box shows.
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(Me.txtTP1.Text)

            ' Runs last, once the month's text box and stored value both hold the new figure.
            Me.FreeEducationInfoSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Month-two counterpart of txtSalary1_TextChanged, bound to txtAmoRec2 and txtRentPaid2 and
    ''' writing index 1 of every monthly collection.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As System.EventArgs) Handles _
             txtAmoRec2.TextChanged, txtRentPaid2.TextChanged

        If Me.IsFormLoaded = True Then

            If Not sender.name.ToString().Contains("NOP") And
                Not sender.name.ToString().Contains("ddFacilityProvided") And
                Not sender.name.ToString().Contains("CheckBox") Then
                ' This uses the same cleaning as month one. "1E5" passes unchanged, because
                ' IsNumeric accepts it and an uppercase E is a word character outside [a-z]. "-5"
                ' becomes "5", because the minus sign matches [^\w.]+.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            End If
            ' Index 1 pairs with the suffix-2 controls, so any copy of this handler for another
            ' month must change every index and control suffix together.
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyMovableAssetTypeId(1) = Me.ddFacilityProvided2.SelectedIndex
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(1) = Me.CheckBox2.Checked
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(1) = CheckNumericValue(Me.txtRentPaid2.Text)
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(Me.txtAmoRec2.Text)
            If Me.CheckBox2.Checked = True Then
                Dim PerquisiteObj As New Perquisites
                With PerquisiteObj
                    Dim PerquisiteMoveableAssetResult As New PerquisiteMoveableAssetResults
                    ' The month's own dropdown and boxes are used, but the cost comes from the
                    ' shared txtActualCostOfAsset. Editing that cost therefore does not revalue
                    ' any month through this handler.
                    PerquisiteMoveableAssetResult = .CalculateUseOfMoveableAssetsMonthly(CheckNumericValue(Me.ddFacilityProvided2.SelectedIndex), CheckNumericValue(Me.txtActualCostOfAsset.Text), CheckNumericValue(Me.txtRentPaid2.Text), CheckNumericValue(Me.txtAmoRec2.Text), "")
                    Me.txtTP2.Text = PerquisiteMoveableAssetResult.TaxableAmount
                End With
            Else
                ' An unticked month two shows 0 and, on the next line, stores the parsed form of
                ' that text.
                Me.txtTP2.Text = 0
            End If
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(Me.txtTP2.Text)

            ' Refreshes the total after index 1 has been updated.
            Me.FreeEducationInfoSumFunc()
        End If

    End Sub


    ''' <summary>
    ''' Month-three counterpart, bound to txtAmoRec3 and txtRentPaid3 and writing index 2.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As System.EventArgs) Handles _
             txtAmoRec3.TextChanged, txtRentPaid3.TextChanged
        If Me.IsFormLoaded = True Then

            If Not sender.name.ToString().Contains("NOP") And
                Not sender.name.ToString().Contains("ddFacilityProvided") And
                Not sender.name.ToString().Contains("CheckBox") Then
                ' For example, "ab1,250" and "1 250" both become "1250" here before
                ' CheckNumericValue runs.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            End If
            ' Type id and used flag are overwritten from the current dropdown and check box on
            ' every text edit, not only when those controls change.
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyMovableAssetTypeId(2) = Me.ddFacilityProvided3.SelectedIndex
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(2) = Me.CheckBox3.Checked
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(2) = CheckNumericValue(Me.txtRentPaid3.Text)
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(Me.txtAmoRec3.Text)
            If Me.CheckBox3.Checked = True Then
                Dim PerquisiteObj As New Perquisites
                With PerquisiteObj
                    Dim PerquisiteMoveableAssetResult As New PerquisiteMoveableAssetResults
                    ' A new Perquisites instance is created per edit, so no calculation state
                    ' carries over between months or keystrokes.
                    PerquisiteMoveableAssetResult = .CalculateUseOfMoveableAssetsMonthly(CheckNumericValue(Me.ddFacilityProvided3.SelectedIndex), CheckNumericValue(Me.txtActualCostOfAsset.Text), CheckNumericValue(Me.txtRentPaid3.Text), CheckNumericValue(Me.txtAmoRec3.Text), "")
                    Me.txtTP3.Text = PerquisiteMoveableAssetResult.TaxableAmount
                End With
            Else
                Me.txtTP3.Text = 0
            End If
            ' Index 2 receives the value shown in txtTP3, whether it was calculated or zeroed.
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(Me.txtTP3.Text)

            Me.FreeEducationInfoSumFunc()
        End If

    End Sub

    ''' <summary>
    ''' Month-four counterpart, bound to txtAmoRec4 and txtRentPaid4 and writing index 3.
    ''' </summary>
    Private Sub txtSalary4_TextChanged(sender As Object, e As System.EventArgs) Handles _
             txtAmoRec4.TextChanged, txtRentPaid4.TextChanged

        If Me.IsFormLoaded = True Then

            If Not sender.name.ToString().Contains("NOP") And
                Not sender.name.ToString().Contains("ddFacilityProvided") And
                Not sender.name.ToString().Contains("CheckBox") Then
                ' A cleaned assignment to sender.Text changes the box the user is typing in, which
                ' can move the caret as characters are stripped.
                If Not IsNumeric(sender.Text) OrElse Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))

            End If
            ' Index 3 pairs with the suffix-4 controls: ddFacilityProvided4, CheckBox4 and the two
            ' month-four boxes.
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyMovableAssetTypeId(3) = Me.ddFacilityProvided4.SelectedIndex
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyIsAssetUsedInMonth(3) = Me.CheckBox4.Checked
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyRentPaidByEmployer(3) = CheckNumericValue(Me.txtRentPaid4.Text)
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3) = CheckNumericValue(Me.txtAmoRec4.Text)
            If Me.CheckBox4.Checked = True Then
                Dim PerquisiteObj As New Perquisites
                With PerquisiteObj
                    Dim PerquisiteMoveableAssetResult As New PerquisiteMoveableAssetResults
                    ' With CheckBox4 ticked, the result depends on the shared asset cost together
                    ' with this month's rent and recovery.
                    PerquisiteMoveableAssetResult = .CalculateUseOfMoveableAssetsMonthly(CheckNumericValue(Me.ddFacilityProvided4.SelectedIndex), CheckNumericValue(Me.txtActualCostOfAsset.Text), CheckNumericValue(Me.txtRentPaid4.Text), CheckNumericValue(Me.txtAmoRec4.Text), "")
                    Me.txtTP4.Text = PerquisiteMoveableAssetResult.TaxableAmount
                End With
            Else
                Me.txtTP4.Text = 0
            End If
            ' Stores month four's value before the total is refreshed, keeping the same order as
            ' the other handlers.
            Me.UseOfMovableAssetInfoPerquisiteDetails.MonthlyPerquisiteValue(3) = CheckNumericValue(Me.txtTP4.Text)

            ' The total is refreshed after every month-four keystroke, so it tracks the four boxes
            ' as they are typed.
            Me.FreeEducationInfoSumFunc()
        End If

    End Sub

#End Region

End Class

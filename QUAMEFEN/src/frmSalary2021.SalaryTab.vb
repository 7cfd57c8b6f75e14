' Copies a stored client salary record from ClientSalaryObject into the salary form's text boxes
' and then recomputes the totals through SumFields. There are two paths: a single column of annual
' boxes, or twelve monthly boxes for each of the same ten salary components. While the boxes are
' filled, IsFormLoaded stays False, and it becomes True again only after the totals and the delete
' button have been set. IsFormDirty is cleared at the start, and the delete button's state follows
' the shared IsDataPresent flag on ClsClientSalaryDetails2021.
Imports QUAMEFEN.DataAccessLayer
Imports System.Web.UI
Partial Public Class frmSalary2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills the salary tab from ClientSalaryObject. When IsYear is omitted it defaults to False,
    ''' so a call with no argument takes the monthly path. Passing True writes only the annual
    ''' boxes. Either way, the method finishes by running SumFields, setting the delete button and
    ''' raising IsFormLoaded, in that order.
    ''' </summary>
    Public Sub SalaryTab(Optional ByVal IsYear As Boolean = False)
        ' Cleared before any Text assignment because setting Text on a text box can raise its
        ' change events. Code that reads IsFormLoaded can then tell that the form is being filled
        ' rather than edited, until the flag is raised again at the end.
        IsFormLoaded = False

        ' Reset so the freshly copied values start out as unchanged. Nothing in this method sets
        ' it back to True, so it stays False until something else changes it.
        IsFormDirty = False
        ' True selects the annual layout. Only the boxes whose names end in 0 are written, and the
        ' twelve monthly boxes per component keep whatever text they already had.
        If IsYear = True Then
            ' Each annual box takes a single scalar member of ClientSalaryObject whose name
            ' matches the box name without the trailing 0. The text is copied as it stands, with
            ' no parsing or formatting here.
            txtBasicSalaryAnnually0.Text = ClientSalaryObject.txtBasicSalaryAnnually
            txtDearnessAllowanceAnnually0.Text = ClientSalaryObject.txtDearnessAllowanceAnnually
            txtDearnessAllowanceNotInTermsOfAnnually0.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOfAnnually
            txtCommissionTurnoverPercentageAnnually0.Text = ClientSalaryObject.txtCommissionTurnoverPercentageAnnually
            txtCommissionFixedAnnually0.Text = ClientSalaryObject.txtCommissionFixedAnnually
            txtBonusAnnually0.Text = ClientSalaryObject.txtBonusAnnually
            txtAdvanceSalaryAnnually0.Text = ClientSalaryObject.txtAdvanceSalaryAnnually
            txtArrearsOfSalaryAnnually0.Text = ClientSalaryObject.txtArrearsOfSalaryAnnually
            txtLeaveSalaryBeforeRetirementAnnually0.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirementAnnually
            txtAnyOtherSalaryAnnually0.Text = ClientSalaryObject.txtAnyOtherSalaryAnnually

            ' Runs once, after all ten annual boxes have been written, so the totals it produces
            ' come from the complete set of loaded values rather than a partly filled column.
            SumFields()
        Else
            ' Monthly layout: each component is read from an indexed member of ClientSalaryObject.
            ' Indexes 0 to 11 map to boxes suffixed 1 to 12, so txtBasicSalary(0) fills
            ' txtBasicSalary1 and txtBasicSalary(11) fills txtBasicSalary12. Every member read
            ' here must therefore provide twelve entries.
            txtBasicSalary1.Text = ClientSalaryObject.txtBasicSalary(0)
            txtBasicSalary2.Text = ClientSalaryObject.txtBasicSalary(1)
            txtBasicSalary3.Text = ClientSalaryObject.txtBasicSalary(2)
            txtBasicSalary4.Text = ClientSalaryObject.txtBasicSalary(3)
            txtBasicSalary5.Text = ClientSalaryObject.txtBasicSalary(4)
            txtBasicSalary6.Text = ClientSalaryObject.txtBasicSalary(5)
            txtBasicSalary7.Text = ClientSalaryObject.txtBasicSalary(6)
            txtBasicSalary8.Text = ClientSalaryObject.txtBasicSalary(7)
            txtBasicSalary9.Text = ClientSalaryObject.txtBasicSalary(8)
            txtBasicSalary10.Text = ClientSalaryObject.txtBasicSalary(9)
            txtBasicSalary11.Text = ClientSalaryObject.txtBasicSalary(10)
            txtBasicSalary12.Text = ClientSalaryObject.txtBasicSalary(11)

            ' Same zero-based index to one-based box mapping as the basic salary block. The same
            ' pattern holds for each of the ten component blocks below.
            txtDearnessAllowance1.Text = ClientSalaryObject.txtDearnessAllowance(0)
            txtDearnessAllowance2.Text = ClientSalaryObject.txtDearnessAllowance(1)
            txtDearnessAllowance3.Text = ClientSalaryObject.txtDearnessAllowance(2)
            txtDearnessAllowance4.Text = ClientSalaryObject.txtDearnessAllowance(3)
            txtDearnessAllowance5.Text = ClientSalaryObject.txtDearnessAllowance(4)
            txtDearnessAllowance6.Text = ClientSalaryObject.txtDearnessAllowance(5)
            txtDearnessAllowance7.Text = ClientSalaryObject.txtDearnessAllowance(6)
            txtDearnessAllowance8.Text = ClientSalaryObject.txtDearnessAllowance(7)
            txtDearnessAllowance9.Text = ClientSalaryObject.txtDearnessAllowance(8)
            txtDearnessAllowance10.Text = ClientSalaryObject.txtDearnessAllowance(9)
            txtDearnessAllowance11.Text = ClientSalaryObject.txtDearnessAllowance(10)
            txtDearnessAllowance12.Text = ClientSalaryObject.txtDearnessAllowance(11)

            txtDearnessAllowanceNotInTermsOf1.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(0)
            txtDearnessAllowanceNotInTermsOf2.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(1)
            txtDearnessAllowanceNotInTermsOf3.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(2)
            txtDearnessAllowanceNotInTermsOf4.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(3)
            txtDearnessAllowanceNotInTermsOf5.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(4)
            txtDearnessAllowanceNotInTermsOf6.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(5)
            txtDearnessAllowanceNotInTermsOf7.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(6)
            txtDearnessAllowanceNotInTermsOf8.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(7)
            txtDearnessAllowanceNotInTermsOf9.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(8)
            txtDearnessAllowanceNotInTermsOf10.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(9)
            txtDearnessAllowanceNotInTermsOf11.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(10)
            txtDearnessAllowanceNotInTermsOf12.Text = ClientSalaryObject.txtDearnessAllowanceNotInTermsOf(11)

            ' The turnover percentage is copied as text like the amounts around it. Any use of it
            ' as a rate rather than a sum happens outside this method.
            txtCommissionTurnoverPercentage1.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(0)
            txtCommissionTurnoverPercentage2.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(1)
            txtCommissionTurnoverPercentage3.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(2)
            txtCommissionTurnoverPercentage4.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(3)
            txtCommissionTurnoverPercentage5.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(4)
            txtCommissionTurnoverPercentage6.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(5)
            txtCommissionTurnoverPercentage7.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(6)
            txtCommissionTurnoverPercentage8.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(7)
            txtCommissionTurnoverPercentage9.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(8)
            txtCommissionTurnoverPercentage10.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(9)
            txtCommissionTurnoverPercentage11.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(10)
            txtCommissionTurnoverPercentage12.Text = ClientSalaryObject.txtCommissionTurnoverPercentage(11)

            txtCommissionFixed1.Text = ClientSalaryObject.txtCommissionFixed(0)
            txtCommissionFixed2.Text = ClientSalaryObject.txtCommissionFixed(1)
            txtCommissionFixed3.Text = ClientSalaryObject.txtCommissionFixed(2)
            txtCommissionFixed4.Text = ClientSalaryObject.txtCommissionFixed(3)
            txtCommissionFixed5.Text = ClientSalaryObject.txtCommissionFixed(4)
            txtCommissionFixed6.Text = ClientSalaryObject.txtCommissionFixed(5)
            txtCommissionFixed7.Text = ClientSalaryObject.txtCommissionFixed(6)
            txtCommissionFixed8.Text = ClientSalaryObject.txtCommissionFixed(7)
            txtCommissionFixed9.Text = ClientSalaryObject.txtCommissionFixed(8)
            txtCommissionFixed10.Text = ClientSalaryObject.txtCommissionFixed(9)
            txtCommissionFixed11.Text = ClientSalaryObject.txtCommissionFixed(10)
            txtCommissionFixed12.Text = ClientSalaryObject.txtCommissionFixed(11)

            ' Bonus months follow the same twelve-slot layout. A slot holding no value simply
            ' produces the text that the member returns for it.
            txtBonus1.Text = ClientSalaryObject.txtBonus(0)
            txtBonus2.Text = ClientSalaryObject.txtBonus(1)
            txtBonus3.Text = ClientSalaryObject.txtBonus(2)
            txtBonus4.Text = ClientSalaryObject.txtBonus(3)
            txtBonus5.Text = ClientSalaryObject.txtBonus(4)
            txtBonus6.Text = ClientSalaryObject.txtBonus(5)
            txtBonus7.Text = ClientSalaryObject.txtBonus(6)
            txtBonus8.Text = ClientSalaryObject.txtBonus(7)
            txtBonus9.Text = ClientSalaryObject.txtBonus(8)
            txtBonus10.Text = ClientSalaryObject.txtBonus(9)
            txtBonus11.Text = ClientSalaryObject.txtBonus(10)
            txtBonus12.Text = ClientSalaryObject.txtBonus(11)

            txtAdvanceSalary1.Text = ClientSalaryObject.txtAdvanceSalary(0)
            txtAdvanceSalary2.Text = ClientSalaryObject.txtAdvanceSalary(1)
            txtAdvanceSalary3.Text = ClientSalaryObject.txtAdvanceSalary(2)
            txtAdvanceSalary4.Text = ClientSalaryObject.txtAdvanceSalary(3)
            txtAdvanceSalary5.Text = ClientSalaryObject.txtAdvanceSalary(4)
            txtAdvanceSalary6.Text = ClientSalaryObject.txtAdvanceSalary(5)
            txtAdvanceSalary7.Text = ClientSalaryObject.txtAdvanceSalary(6)
            txtAdvanceSalary8.Text = ClientSalaryObject.txtAdvanceSalary(7)
            txtAdvanceSalary9.Text = ClientSalaryObject.txtAdvanceSalary(8)
            txtAdvanceSalary10.Text = ClientSalaryObject.txtAdvanceSalary(9)
            txtAdvanceSalary11.Text = ClientSalaryObject.txtAdvanceSalary(10)
            txtAdvanceSalary12.Text = ClientSalaryObject.txtAdvanceSalary(11)

            ' Arrears are loaded per month in the same way as regular salary.
            txtArrearsOfSalary1.Text = ClientSalaryObject.txtArrearsOfSalary(0)
            txtArrearsOfSalary2.Text = ClientSalaryObject.txtArrearsOfSalary(1)
            txtArrearsOfSalary3.Text = ClientSalaryObject.txtArrearsOfSalary(2)
            txtArrearsOfSalary4.Text = ClientSalaryObject.txtArrearsOfSalary(3)
            txtArrearsOfSalary5.Text = ClientSalaryObject.txtArrearsOfSalary(4)
            txtArrearsOfSalary6.Text = ClientSalaryObject.txtArrearsOfSalary(5)
            txtArrearsOfSalary7.Text = ClientSalaryObject.txtArrearsOfSalary(6)
            txtArrearsOfSalary8.Text = ClientSalaryObject.txtArrearsOfSalary(7)
            txtArrearsOfSalary9.Text = ClientSalaryObject.txtArrearsOfSalary(8)
            txtArrearsOfSalary10.Text = ClientSalaryObject.txtArrearsOfSalary(9)
            txtArrearsOfSalary11.Text = ClientSalaryObject.txtArrearsOfSalary(10)
            txtArrearsOfSalary12.Text = ClientSalaryObject.txtArrearsOfSalary(11)

            txtLeaveSalaryBeforeRetirement1.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(0)
            txtLeaveSalaryBeforeRetirement2.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(1)
            txtLeaveSalaryBeforeRetirement3.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(2)
            txtLeaveSalaryBeforeRetirement4.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(3)
            txtLeaveSalaryBeforeRetirement5.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(4)
            txtLeaveSalaryBeforeRetirement6.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(5)
            txtLeaveSalaryBeforeRetirement7.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(6)
            txtLeaveSalaryBeforeRetirement8.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(7)
            txtLeaveSalaryBeforeRetirement9.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(8)
            txtLeaveSalaryBeforeRetirement10.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(9)
            txtLeaveSalaryBeforeRetirement11.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(10)
            txtLeaveSalaryBeforeRetirement12.Text = ClientSalaryObject.txtLeaveSalaryBeforeRetirement(11)

            ' Last of the ten components. The monthly path covers the same ten components as the
            ' annual path, so a new component has to be added to both branches to stay consistent.
            txtAnyOtherSalary1.Text = ClientSalaryObject.txtAnyOtherSalary(0)
            txtAnyOtherSalary2.Text = ClientSalaryObject.txtAnyOtherSalary(1)
            txtAnyOtherSalary3.Text = ClientSalaryObject.txtAnyOtherSalary(2)
            txtAnyOtherSalary4.Text = ClientSalaryObject.txtAnyOtherSalary(3)
            txtAnyOtherSalary5.Text = ClientSalaryObject.txtAnyOtherSalary(4)
            txtAnyOtherSalary6.Text = ClientSalaryObject.txtAnyOtherSalary(5)
            txtAnyOtherSalary7.Text = ClientSalaryObject.txtAnyOtherSalary(6)
            txtAnyOtherSalary8.Text = ClientSalaryObject.txtAnyOtherSalary(7)
            txtAnyOtherSalary9.Text = ClientSalaryObject.txtAnyOtherSalary(8)
            txtAnyOtherSalary10.Text = ClientSalaryObject.txtAnyOtherSalary(9)
            txtAnyOtherSalary11.Text = ClientSalaryObject.txtAnyOtherSalary(10)
            txtAnyOtherSalary12.Text = ClientSalaryObject.txtAnyOtherSalary(11)

            ' Called once, after all 120 monthly boxes have been written rather than after each
            ' box. The totals therefore reflect the whole loaded record, with no intermediate sums
            ' from a half-filled grid.
            SumFields()
        End If

        ' The delete button's state comes from IsDataPresent, read through the class name
        ' ClsClientSalaryDetails2021 and not from ClientSalaryObject. It reflects whatever that
        ' shared flag last held, regardless of which layout was just filled.
        If ClsClientSalaryDetails2021.IsDataPresent = True Then
            ' Enabled only when that flag reports stored data, so there is a saved record for the
            ' button to act on.
            btnDelete.Enabled = True
        Else
            ' Disabled otherwise, so delete is unavailable when the flag reports no saved data.
            btnDelete.Enabled = False
        End If
        ' Raised last, after the boxes, the totals and the button state are all in place. If it
        ' were raised before SumFields or before the Text assignments, change handlers that check
        ' this flag would treat the programmatic fill as user input.
        IsFormLoaded = True
    End Sub
End Class

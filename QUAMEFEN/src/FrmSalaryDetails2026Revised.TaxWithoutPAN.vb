' Works out tax for an employee flagged by PanFur as having no PAN. A flat 20% of fld11 is applied
' once income reaches a threshold set by year and age category, but only when it exceeds the
' regular tax in fld12; the other handlers keep tax deposits, total tax deducted and the balance
' (TxtFld17) in step with ObjSalaryRevised. Option Compare Text makes string tests such as the
' category cases and "Male" case-insensitive.
Option Compare Text

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' fld12 is read at call time, so the regular tax must already be worked out before this runs.
    ''' </summary>
    Private Sub CalTax20PANNOTAVBL(ByVal stempstr As String)

        Dim lTax20Per As String
        Dim taxablesalary As Double
        Dim lLimit As Double
        Dim lRecState As String
        Dim lCategory As String


        lTax20Per = ObjSalaryRevised.fld12 'old tax

        taxablesalary = 0

        If ObjSalaryRevised.PanFur = True Then

            ' Quotes in both IDs are doubled before they go into the SQL text; the state found
            ' here and a gender code (0 for "Male", 1 for anything else) pick the category.
            lRecState = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(CStr(My.Settings.gCurrentOrgID), "'", "''") & "' AND DeducteeID = '" & Replace(CStr(My.Settings.G_DeducteeID), "'", "''") & "'")
            lCategory = modCommon.GetEmpCategory(modCommon.gCurrentFinyear, DateTimePickerDOB.Value, lRecState, IIf(CmbGender.Text = "Male", 0, 1))

            ' "Case Is >= 2019" is tested first, and from then on every category gets 500001. For
            ' example, 2016 with category "S" gives 300001, and any year before 2014 gives 200001.
            Select Case modCommon.gCurrentFinyear
                Case Is >= 2019
                    Select Case lCategory
                        Case "VS"
                            lLimit = 500001
                        Case "S"
                            lLimit = 500001
                        Case Else
                            lLimit = 500001
                    End Select

                Case 2014, 2015, 2016, 2017, 2018
                    Select Case lCategory
                        Case "VS"
                            lLimit = 500001
                        Case "S"
                            lLimit = 300001
                        Case Else
                            lLimit = 250001
                    End Select

                Case Else
                    lLimit = 200001

            End Select


            ' Example: fld11 = 600000 in 2020 gives 600000 >= 500001 and a tax of 120000. If fld12
            ' holds 90000, the 120000 replaces it and surcharge, cess, SHEC and rebate become 0.
            ' Below the limit, nothing on the form changes.
            If Val(ObjSalaryRevised.fld11) >= lLimit Then

                taxablesalary = Val(ObjSalaryRevised.fld11) * 0.2

                If taxablesalary > Val(lTax20Per) Then
                    TxtFld15.Text = taxablesalary
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    TxtRebate.Text = "0"

                    TxtFld12.Text = taxablesalary
                    txtAftRebate.Text = TxtFld12.Text

                    ObjSalaryRevised.surcharge = 0
                    ObjSalaryRevised.Ecess = 0
                    ObjSalaryRevised.SHEC = 0
                    ObjSalaryRevised.Rebate87A = Val(0)

                Else
                    ' The regular tax stays in force, and TxtFld15 and the rebate are not touched
                    ' here.
                    TxtFld12.Text = lTax20Per
                    TxtSurcharge.Text = ObjSalaryRevised.surcharge
                    TxtEcess.Text = ObjSalaryRevised.Ecess
                    TxtSHEC.Text = ObjSalaryRevised.SHEC

                End If

            End If

        Else

            ' A zero tax after rebate clears surcharge and cess, except in the 115BAC regime from
            ' 2023 on, where the stored amounts are kept.
            If Val(txtAftRebate.Text) = 0 Then
                If gCurrentFinyear < 2023 Or ObjSalaryRevised.regime115BAC = False Then
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    ObjSalaryRevised.surcharge = 0
                    ObjSalaryRevised.Ecess = 0
                    ObjSalaryRevised.SHEC = 0
                End If
            End If

            ' Only the displayed values are rounded; ObjSalaryRevised keeps the exact amounts.
            ' Math.Round rounds halves to even, so 2.5 shows as 2.
            If roundoffsalflag Then
                TxtSurcharge.Text = Math.Round(ObjSalaryRevised.surcharge, 0)
                TxtEcess.Text = Math.Round(ObjSalaryRevised.Ecess, 0)
                TxtSHEC.Text = Math.Round(ObjSalaryRevised.SHEC, 0)
            Else
                TxtSurcharge.Text = (ObjSalaryRevised.surcharge)
                TxtEcess.Text = ObjSalaryRevised.Ecess
                TxtSHEC.Text = ObjSalaryRevised.SHEC
            End If

        End If

    End Sub

    Private Sub CmbGender_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbGender.SelectedIndexChanged
        ' The index is stored before the recalculation so UpdateTDSDetails sees it; while
        ' fetchingdata is set, recalculation is skipped.
        ObjSalaryRevised.gender = CmbGender.SelectedIndex
        If fetchingdata = False Then
            UpdateTDSDetails()
        End If
    End Sub

    ''' <summary>
    ''' Gives each listed box the same ConMenu in place of its default context menu.
    ''' </summary>
    Sub DisableRightClick()
        TxtFld1a.ContextMenu = ConMenu
        TxtFld1b.ContextMenu = ConMenu
        TxtFld1c.ContextMenu = ConMenu
        TxtFld2.ContextMenu = ConMenu
        TxtFld4b.ContextMenu = ConMenu
        TxtFld4c.ContextMenu = ConMenu
        TxtFld6.ContextMenu = ConMenu
        TxtFld7.ContextMenu = ConMenu
        TxtFld8.ContextMenu = ConMenu
        TxtFld10.ContextMenu = ConMenu
        TxtFld11.ContextMenu = ConMenu
        TxtFld12.ContextMenu = ConMenu
        TxtSurcharge.ContextMenu = ConMenu
        TxtEcess.ContextMenu = ConMenu
        TxtSHEC.ContextMenu = ConMenu
        TxtFld13III.ContextMenu = ConMenu
        TxtFld15.ContextMenu = ConMenu
        TxtFld16.ContextMenu = ConMenu
    End Sub

    Private Sub TxtPAN_TextChanged(sender As Object, e As EventArgs) Handles TxtPAN.TextChanged

    End Sub


    Sub CalcTaxDeposit()

        ' Same sum as in txtFld16Edit_TextChanged, formatted to two decimals.
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text), "0.00")


    End Sub

    Private Sub TxtFld17_TextChanged(sender As Object, e As EventArgs) Handles TxtFld17.TextChanged

        ObjSalaryRevised.fld17 = Val(TxtFld17.Text)

    End Sub
    Private Sub txtFld16Edit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFld16Edit.KeyPress
        DecimalValidsal(sender, e)
    End Sub

    ''' <summary>
    ''' Also runs when TxtFld388A changes. A blank edit box falls back to getTaxDeposit(False); a
    ''' typed value overrides it.
    ''' </summary>
    Private Sub txtFld16Edit_TextChanged(sender As Object, e As EventArgs) Handles txtFld16Edit.TextChanged, TxtFld388A.TextChanged

        If txtFld16Edit.Text.Trim = "" Then

            TxtFld16.Text = ObjSalaryRevised.getTaxDeposit(False)
        Else

            TxtFld16.Text = Val(txtFld16Edit.Text)

        End If

        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text), "0.00")

        ' Example: TxtFld15 = 50000, TaxDed = 30000, Fld16 = 5000 and 388A = 2000 give 37000.00 in
        ' total and 13000.00 as balance. Setting TxtFld17 fires its TextChanged handler, which
        ' stores fld17.
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")

        ' A blank edit box stores 0, since Val of an empty string is 0.
        ObjSalaryRevised.fld16Edit = Val(txtFld16Edit.Text)
        ObjSalaryRevised.TotTaxDed = Val(txtWholeTax.Text)

    End Sub
    ''' <summary>
    ''' Any listed field losing focus reruns CheckStandardDeductionCal.
    ''' </summary>
    Private Sub TxtEcess_Leave(sender As Object, e As EventArgs) Handles TxtEcess.Leave, TxtSHEC.Leave, TxtSurcharge.Leave, TxtFld13III.Leave, TxtFld10.Leave, TxtFld11.Leave, TxtFld12.Leave, TxtFld15.Leave, TxtFld16.Leave, TxtFld17.Leave, TxtFld4b.Leave, TxtFld4c.Leave, TxtFld6.Leave, TxtFld7.Leave, TxtFld8.Leave, TxtFld2.Leave, TxtFld1a.Leave, TxtFld1b.Leave, TxtFld1c.Leave, txtHPIncome.Leave, txtOtherSource1922B.Leave, TxtFld337A.Leave, TxtFld388A.Leave

        CheckStandardDeductionCal()

    End Sub
End Class

' Computes a flat 20 percent tax figure when the salary object's PanFur flag is set. Otherwise it
' refreshes the surcharge and cess boxes from the stored salary object. Event handlers keep
' ObjSalaryRevised in step with the text boxes: a gender change reruns UpdateTDSDetails unless
' fetchingdata is set, edits to txtFld16Edit or TxtFld388A recompute the total and the balance,
' and leaving any listed box reruns CheckStandardDeductionCal. Option Compare Text makes string
' tests here, such as CmbGender.Text = "Male" and the category cases, case-insensitive.
Option Compare Text

Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub CalTax20PANNOTAVBL(ByVal stempstr As String)
        Dim stempOldTDS As String
        ' The previously stored fld12 is kept so the 20 percent figure replaces it only when it is
        ' larger.
        stempOldTDS = ObjSalaryRevised.fld12
        Dim istempfld15 As Double
        istempfld15 = 0

        Dim IExemptLimit As Double
        If ObjSalaryRevised.PanFur = True Then
            Dim RecState As String
            ' Single quotes in the org and deductee IDs are doubled before they are concatenated
            ' into the SQL text.
            RecState = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(CStr(My.MySettings.Default.gCurrentOrgID), "'", "''") & "' AND DeducteeID = '" & Replace(CStr(My.MySettings.Default.G_DeducteeID), "'", "''") & "'")

            Dim strEmpCat As String
            ' Gender is passed as 0 when the combo text is "Male", and as 1 for anything else,
            ' including an empty selection.
            strEmpCat = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, RecState, IIf(CmbGender.Text = "Male", 0, 1))

            ' From 2019 every category gets 500001. For 2014 to 2018, VS gets 500001, S gets
            ' 300001 and all others 250001. Any other year gets 200001.
            Select Case gCurrentFinyear
                Case Is >= 2019
                    Select Case strEmpCat
                        Case "VS"
                            IExemptLimit = 500001
                        Case "S"
                            IExemptLimit = 500001
                        Case Else
                            IExemptLimit = 500001
                    End Select
                Case 2014, 2015, 2016, 2017, 2018
                    Select Case strEmpCat
                        Case "VS"
                            IExemptLimit = 500001
                        Case "S"
                            IExemptLimit = 300001
                        Case Else
                            IExemptLimit = 250001
                    End Select
                Case Else
                    IExemptLimit = 200001
            End Select
            ' For example, in year 2020 with fld11 at 600000, the figure is 120000, applied only
            ' if it exceeds the old fld12. Below the threshold the form is left unchanged.
            If Val(ObjSalaryRevised.fld11) >= IExemptLimit Then
                istempfld15 = Val(ObjSalaryRevised.fld11) * 0.2
                If istempfld15 > Val(stempOldTDS) Then
                    ' The new figure goes into both TxtFld15 and TxtFld12, with surcharge, cess
                    ' and rebate zeroed on screen and in the object.
                    TxtFld15.Text = istempfld15
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    TxtRebate.Text = "0"
                    TxtFld12.Text = istempfld15
                    txtAftRebate.Text = TxtFld12.Text
                    ObjSalaryRevised.surcharge = 0
                    ObjSalaryRevised.Ecess = 0
                    ObjSalaryRevised.SHEC = 0
                    ObjSalaryRevised.Rebate87A = Val(0)
                Else
                    ' The old values are restored instead, so a smaller 20 percent figure never
                    ' lowers the stored amount.
                    TxtFld12.Text = stempOldTDS
                    TxtSurcharge.Text = ObjSalaryRevised.surcharge
                    TxtEcess.Text = ObjSalaryRevised.Ecess
                    TxtSHEC.Text = ObjSalaryRevised.SHEC
                End If
            End If
        Else
            'Round Off
            If Val(txtAftRebate.Text) = 0 Then
                ' Cess and surcharge are cleared only before 2023 or when regime115BAC is off.
                If gCurrentFinyear < 2023 Or ObjSalaryRevised.regime115BAC = False Then
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    ObjSalaryRevised.surcharge = 0
                    ObjSalaryRevised.Ecess = 0
                    ObjSalaryRevised.SHEC = 0
                End If
            End If

            ' Only the displayed values are rounded, to whole numbers using Math.Round's default
            ' midpoint-to-even rule. The object keeps the unrounded amounts.
            If roundoffsalflag = True Then
                TxtSurcharge.Text = Math.Round(ObjSalaryRevised.surcharge, 0)
                TxtEcess.Text = Math.Round(ObjSalaryRevised.Ecess, 0)
                TxtSHEC.Text = Math.Round(ObjSalaryRevised.SHEC, 0)
            Else
                TxtSurcharge.Text = ObjSalaryRevised.surcharge
                TxtEcess.Text = ObjSalaryRevised.Ecess
                TxtSHEC.Text = ObjSalaryRevised.SHEC
            End If

        End If
    End Sub

    Private Sub CmbGender_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbGender.SelectedIndexChanged
        ' Stores SelectedIndex, not the 0/1 mapping used for the category lookup.
        ObjSalaryRevised.gender = CmbGender.SelectedIndex
        ' fetchingdata suppresses recalculation while the form is being filled.
        If fetchingdata = False Then
            UpdateTDSDetails()
        End If
    End Sub

    Public Sub DisableRightClick()

        ' Every listed box shares the same ConMenu instance in place of its own context menu.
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

    Public Sub CalcTaxDeposit()
        ' Val turns blank or non-numeric text into 0, so missing parts simply drop out of the
        ' two-decimal sum.
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text), "0.00")
    End Sub

    Private Sub TxtFld17_TextChanged(sender As Object, e As EventArgs) Handles TxtFld17.TextChanged
        ObjSalaryRevised.fld17 = Val(TxtFld17.Text)
    End Sub

    Private Sub txtFld16Edit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFld16Edit.KeyPress
        DecimalValidsal(sender, e)
    End Sub
    Private Sub txtFld16Edit_TextChanged(sender As Object, e As EventArgs) Handles txtFld16Edit.TextChanged, TxtFld388A.TextChanged
        If txtFld16Edit.Text.Trim = "" Then
            ' A blank override falls back to the object's computed deposit.
            TxtFld16.Text = ObjSalaryRevised.getTaxDeposit(False)
        Else
            TxtFld16.Text = Val(txtFld16Edit.Text)
        End If
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text) + Val(TxtFld388A.Text), "0.00")
        ' Setting TxtFld17 fires its TextChanged handler, which copies the balance into fld17.
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
        ' A blank override is stored as 0.
        ObjSalaryRevised.fld16Edit = Val(txtFld16Edit.Text)
        ObjSalaryRevised.TotTaxDed = Val(txtWholeTax.Text)
    End Sub

    Private Sub TxtEcess_Leave(sender As Object, e As EventArgs) Handles TxtEcess.Leave, TxtFld10.Leave, TxtFld11.Leave, TxtFld12.Leave,
        TxtFld13III.Leave, TxtFld15.Leave, TxtFld16.Leave, TxtFld17.Leave, txtHPIncome.Leave,
        TxtFld1c.Leave, TxtFld1a.Leave, TxtFld1b.Leave, TxtFld2.Leave, TxtFld337A.Leave, TxtFld388A.Leave,
        TxtFld4b.Leave, TxtFld4c.Leave, TxtFld6.Leave, TxtFld7.Leave, TxtFld8.Leave, TxtSHEC.Leave,
            TxtSurcharge.Leave, txtOtherSource1922B.Leave
        ' One Leave handler serves all these boxes.
        CheckStandardDeductionCal()
    End Sub

End Class

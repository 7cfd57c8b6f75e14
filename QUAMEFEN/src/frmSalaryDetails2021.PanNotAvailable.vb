' Recomputes the tax figures on the salary form, depending on the SalaryObject.PanFur flag. When
' the flag is set and the income in fld11 reaches a threshold chosen by year and category, 20% of
' that income replaces the tax if it is larger than fld12, and surcharge, cess and rebate are set
' to zero. When the flag is clear, surcharge and cess are only cleared or rounded for display.
Option Compare Text
Imports DataAccessLayer
Imports Telerik.WinControls
Partial Public Class FrmSalaryDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub CalTax20PANNOTAVBL(ByVal stempstr As String)
        Dim strGrossTotaInc As String
        Dim gTax20 As Double
        strGrossTotaInc = CStr(SalaryObject.fld12)
        gTax20 = 0
        If SalaryObject.PanFur = True Then
            Dim LimitIncome As Double
            Dim status As String
            ' The record state is read from DeducteeMaster by organisation and deductee ID.
            ' GetEmpCategory then uses it with the date of birth and gender, passing 0 for "Male"
            ' and 1 for anything else.
            status = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" + My.Settings.gCurrentOrgID + "' AND DeducteeID = '" + My.Settings.G_DeducteeID + "'")
            Dim category As String
            category = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, status, IIf(CmbGender.Text = "Male", 0, 1))
            ' Example: for 2016 with category "S" the limit is 300001, so an fld11 of 300000
            ' leaves the tax unchanged. From 2019 on, every category uses 500001.
            Select Case gCurrentFinyear
                Case Is >= 2019
                    Select Case category
                        Case "VS"
                            LimitIncome = 500001
                        Case "S"
                            LimitIncome = 500001
                        Case Else
                            LimitIncome = 500001
                    End Select
                Case 2014, 2015, 2016, 2017, 2018
                    Select Case category
                        Case "VS"
                            LimitIncome = 500001
                        Case "S"
                            LimitIncome = 300001
                        Case Else
                            LimitIncome = 250001
                    End Select
                Case Else
                    LimitIncome = 200001
            End Select
            ' Val returns 0 for non-numeric text, which is below every limit, so nothing is
            ' changed. With fld11 at 600000, gTax20 becomes 120000.
            If CDbl(Val(Convert.ToString(SalaryObject.fld11))) >= LimitIncome Then
                gTax20 = CDbl(Val(Convert.ToString(SalaryObject.fld11)) * CDbl(0.2))
                If gTax20 > Val(strGrossTotaInc) Then
                    TxtFld15.Text = CStr(gTax20)
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    TxtRebate.Text = "0"
                    TxtFld12.Text = CStr(gTax20)
                    txtAftRebate.Text = TxtFld12.Text
                    SalaryObject.surcharge = 0
                    SalaryObject.Ecess = 0
                    SalaryObject.SHEC = 0
                    SalaryObject.Rebate87A = Val(0)

                Else
                    ' The 20% figure is not larger than fld12, so the existing fld12 tax and the
                    ' stored surcharge and cess are shown instead.
                    TxtFld12.Text = strGrossTotaInc
                    TxtSurcharge.Text = CStr(SalaryObject.surcharge)
                    TxtEcess.Text = CStr(SalaryObject.Ecess)
                    TxtSHEC.Text = CStr(SalaryObject.SHEC)
                End If
            End If
        Else
            ' A zero tax after rebate clears surcharge and cess, except from 2023 when
            ' regime115BAC is set.
            If Val(txtAftRebate.Text) = 0 Then
                If gCurrentFinyear < 2023 Or SalaryObject.regime115BAC = False Then
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    SalaryObject.surcharge = 0
                    SalaryObject.Ecess = 0
                    SalaryObject.SHEC = 0
                End If
            End If
            ' Rounding changes only the displayed text; SalaryObject keeps the unrounded values.
            If roundoffsalflag Then
                TxtSurcharge.Text = CStr(Math.Round(SalaryObject.surcharge, 0))
                TxtEcess.Text = CStr(Math.Round(SalaryObject.Ecess, 0))
                TxtSHEC.Text = CStr(Math.Round(SalaryObject.SHEC, 0))
            Else
                TxtSurcharge.Text = CStr(SalaryObject.surcharge)
                TxtEcess.Text = CStr(SalaryObject.Ecess)
                TxtSHEC.Text = CStr(SalaryObject.SHEC)

            End If

        End If
    End Sub

End Class

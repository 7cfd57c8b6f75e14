' Recomputes the tax figures shown on the pension form. When SalaryObject.PanFur is set, a flat
' 20% of fld11 replaces the computed fld12 tax if it is higher, and surcharge, cess, SHEC and
' rebate are zeroed in both the text boxes and SalaryObject. Otherwise only the surcharge, Ecess
' and SHEC boxes are refreshed from SalaryObject.
Option Compare Text

Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub CalTax20PANNOTAVBL(stempstr As String) 'calculate tax if pan is not available as the rate is increased
        Dim tempTax12 As String = SalaryObject.fld12
        Dim Ctax120 As Double = 0.0
        Dim limA As Double
        If SalaryObject.PanFur Then
            ' RecState of the current organisation's deductee is passed to GetEmpCategory as the
            ' relationship.
            Dim relationship As String = DataAccessLayer.ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & CStr(My.Settings.gCurrentOrgID).Replace("'", "''") & "' AND DeducteeID = '" & CStr(My.Settings.G_DeducteeID).Replace("'", "''") & "'")
            ' Under Option Compare Text, "male" in any case gives 0; every other gender text gives
            ' 1.
            Dim empCat = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, relationship, IIf(CmbGender.Text = "Male", 0, 1))
            Select Case CInt(gCurrentFinyear)
                ' Each limit is one above the round figure, so the >= test below applies 20% only
                ' above that figure. Years before 2014 use 200001.
                Case Is >= 2019
                    Select Case empCat
                        Case "VS"
                            limA = 500001 '5 Lakh
                        Case "S"
                            limA = 500001 '5 Lakh
                        Case Else
                            limA = 500001 '5 Lakh
                    End Select
                Case 2014, 2015, 2016, 2017, 2018
                    Select Case empCat
                        Case "VS"
                            limA = 500001 '5 Lakh
                        Case "S"
                            limA = 300001 '3 Lakh
                        Case Else
                            limA = 250001 '2.5 Lakh
                    End Select
                Case Else
                    limA = 200001
            End Select
            ' With fld11 = 600000 the flat tax is 120000. If fld12 was 90000, 120000 becomes both
            ' the tax and the after-rebate amount.
            If Val(SalaryObject.fld11) >= limA Then
                Ctax120 = Val(SalaryObject.fld11) * 0.2
                If Ctax120 > Val(tempTax12) Then
                    TxtFld17.Text = Ctax120
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    TxtRebate.Text = "0"
                    TxtFld12.Text = Ctax120
                    txtAftRebate.Text = TxtFld12.Text
                    SalaryObject.surcharge = 0
                    SalaryObject.Ecess = 0
                    SalaryObject.SHEC = 0
                    SalaryObject.Rebate87A = Val(0)
                Else
                    ' When the flat rate is not higher, the computed tax and its surcharge and
                    ' cess values are put back.
                    TxtFld12.Text = tempTax12
                    TxtSurcharge.Text = SalaryObject.surcharge
                    TxtEcess.Text = SalaryObject.Ecess
                    TxtSHEC.Text = SalaryObject.SHEC
                End If
            End If
        Else
            If Val(txtAftRebate.Text) = 0 Then
                ' Surcharge and cess stay as they are only when the year is 2023 or later and
                ' regime115BAC is set.
                If gCurrentFinyear < 2023 Or SalaryObject.regime115BAC = False Then
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"

                    SalaryObject.surcharge = 0
                    SalaryObject.Ecess = 0
                    SalaryObject.SHEC = 0
                End If
            End If

            If roundoffsalflag Then
                ' Math.Round with no mode rounds halves to even, so 2.5 shows as 2.
                TxtSurcharge.Text = Math.Round(SalaryObject.surcharge, 0)
                TxtEcess.Text = Math.Round(SalaryObject.Ecess, 0)
                TxtSHEC.Text = Math.Round(SalaryObject.SHEC, 0)
            Else
                TxtSurcharge.Text = SalaryObject.surcharge
                TxtEcess.Text = SalaryObject.Ecess
                TxtSHEC.Text = SalaryObject.SHEC
            End If
        End If
    End Sub
End Class

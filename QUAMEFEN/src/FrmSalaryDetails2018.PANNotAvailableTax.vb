' Recomputes the salary form's tax figures when SalaryObject.PanFur is set. It looks up the
' deductee's state and picks an income threshold from the financial year and employee category. If
' fld11 reaches that threshold, a flat 20% of fld11 replaces the fld12 tax whenever it is larger,
' and surcharge, cess and rebate are zeroed on both the form and SalaryObject. Otherwise it shows
' SalaryObject's surcharge and cess values, zeroing them first when txtAftRebate is zero.
Option Compare Text

Imports DataAccessLayer

Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm

#Region "Calculate Tax"    
    Private Sub CalTax20PANNOTAVBL(ByVal stempstr As String)
        Dim taxOnPANNONAVBL As Double
        Dim fld12 As String
        fld12 = SalaryObject.fld12
        taxOnPANNONAVBL = 0
        'Check Wheather Return Is F or F- If PAN Is Not Available In Case Of F Y The 206AA Does Not Applicable.
        If SalaryObject.PanFur = True Then
            Dim EMPTAXSLAB As Double
            Dim newRecstate As String
            newRecstate = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & My.Settings.gCurrentOrgID & "' AND DeducteeID = '" & My.Settings.G_DeducteeID & "'")
            ' Gender is passed as 0 only for "Male", compared case-insensitively under Option
            ' Compare Text; any other text, including empty, gives 1.
            Dim TaxSlab As String = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, newRecstate, IIf(CmbGender.Text = "Male", 0, 1))
            ' Select Case True takes the first matching branch, so from 2019 every category gets
            ' 500001, and years before 2014 get 200001.
            Select Case True
                Case gCurrentFinyear >= 2019
                    Select Case TaxSlab
                        Case "VS"
                            EMPTAXSLAB = 500001
                        Case "S"
                            EMPTAXSLAB = 500001
                        Case Else
                            EMPTAXSLAB = 500001
                    End Select
                Case gCurrentFinyear >= 2014 AndAlso gCurrentFinyear <= 2018
                    Select Case TaxSlab
                        Case "VS"
                            EMPTAXSLAB = 500001
                        Case "S"
                            EMPTAXSLAB = 300001
                        Case Else
                            EMPTAXSLAB = 250001
                    End Select
                Case Else
                    EMPTAXSLAB = 200001
            End Select
            ' Val yields 0 for non-numeric text. For example, in 2016 category S has threshold
            ' 300001, so fld11 600000 gives 120000.
            If Val(Convert.ToString(SalaryObject.fld11)) >= EMPTAXSLAB Then
                taxOnPANNONAVBL = Val(Convert.ToString(SalaryObject.fld11)) * 0.2
                ' The 20% figure is applied only when it exceeds fld12; otherwise the original tax
                ' and surcharge figures are put back.
                If taxOnPANNONAVBL > Val(fld12) Then
                    TxtFld15.Text = taxOnPANNONAVBL
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    TxtRebate.Text = "0"
                    TxtFld12.Text = taxOnPANNONAVBL
                    txtAftRebate.Text = TxtFld12.Text
                    SalaryObject.surcharge = 0
                    SalaryObject.Ecess = 0
                    SalaryObject.SHEC = 0
                    SalaryObject.Rebate87A = Val(0)
                Else
                    TxtFld12.Text = fld12
                    TxtSurcharge.Text = SalaryObject.surcharge
                    TxtEcess.Text = SalaryObject.Ecess
                    TxtSHEC.Text = SalaryObject.SHEC
                End If
            End If
        Else
            ' A blank txtAftRebate also reads as 0 here.
            If Val(txtAftRebate.Text) = 0 Then
                TxtSurcharge.Text = "0"
                TxtEcess.Text = "0"
                TxtSHEC.Text = "0"
                SalaryObject.surcharge = 0
                SalaryObject.Ecess = 0
                SalaryObject.SHEC = 0
                TxtSurcharge.Text = SalaryObject.surcharge
                TxtEcess.Text = SalaryObject.Ecess
                TxtSHEC.Text = SalaryObject.SHEC
            Else
                TxtSurcharge.Text = SalaryObject.surcharge
                TxtEcess.Text = SalaryObject.Ecess
                TxtSHEC.Text = SalaryObject.SHEC
            End If
        End If
    End Sub
#End Region
End Class

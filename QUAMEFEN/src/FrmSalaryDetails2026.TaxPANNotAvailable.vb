' Applies an alternative flat-rate tax check to the salary form. When SalaryObject.PanFur is True,
' it looks up the deductee's state and category, picks an income threshold by financial year and
' category, and replaces the computed tax with 20% of fld11 if that is larger. Otherwise it may
' zero surcharge and cess, then shows them rounded or unrounded according to roundoffsalflag.
' Option Compare Text makes the string comparisons here, such as "Male" and the category codes,
' case-insensitive.
Option Compare Text

Imports DataAccessLayer.ClsDLDataManager
Imports DataAccessLayer
Imports Telerik.WinControls.UI


Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub CalTax20PANNOTAVBL(ByVal stempstr As String)
        Dim TAXPAYBL As String
        Dim TAXPAYBL1 As Double = 0
        ' Holds the tax already computed in fld12 as text, so the flat-rate amount can be compared
        ' against it with Val.
        TAXPAYBL = SalaryObject.fld12
        Dim elginamt As Double
        If SalaryObject.PanFur = True Then

            ' Quotes in the org and deductee IDs are doubled so they stay inside the SQL literals;
            ' the returned RecState feeds the category lookup.
            Dim PanState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" + Replace(My.Settings.gCurrentOrgID, "'", "''") + "' AND DeducteeID = '" + Replace(My.Settings.G_DeducteeID, "'", "''") + "'")
            ' Gender is passed as 0 only when the combo text is Male, and as 1 for any other text,
            ' including an empty one.
            Dim emptype As String = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, PanState, IIf(CmbGender.Text = "Male", 0, 1))
            ' The thresholds are one above the exemption limit. For example, from 2019 every category
            ' needs 500001, and before 2014 every category needs 200001.
            Select Case gCurrentFinyear
                Case Is >= 2019
                    Select emptype
                        Case "VS"
                            elginamt = 500001
                        Case "S"
                            elginamt = 500001
                        Case Else
                            elginamt = 500001
                    End Select
                Case 2014, 2015, 2016, 2017, 2018
                    Select Case emptype
                        Case "VS"
                            elginamt = 500001
                        Case "S"
                            elginamt = 300001
                        Case Else
                            elginamt = 250001
                    End Select
                Case Else
                    elginamt = 200001
            End Select
            ' For example, in 2016 with category S and fld11 = 400000, the threshold is 300001, so
            ' the flat amount is 80000. Below the threshold nothing on the form changes.
            If Val(SalaryObject.fld11) >= elginamt Then
                TAXPAYBL1 = Val(SalaryObject.fld11) * 0.2
                ' The flat amount is used only when it beats the computed tax; it then stands
                ' alone, so surcharge, cess, SHEC and rebate are cleared in both the text boxes
                ' and SalaryObject.
                If TAXPAYBL1 > Val(TAXPAYBL) Then
                    TxtFld15.Text = TAXPAYBL1
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    TxtRebate.Text = "0"
                    TxtFld12.Text = TAXPAYBL1
                    txtAftRebate.Text = TxtFld12.Text
                    SalaryObject.surcharge = 0
                    SalaryObject.Ecess = 0
                    SalaryObject.SHEC = 0
                    SalaryObject.Rebate87A = Val(0)
                Else
                    TxtFld12.Text = TAXPAYBL
                    TxtSurcharge.Text = SalaryObject.surcharge
                    TxtEcess.Text = SalaryObject.Ecess
                    TxtSHEC.Text = SalaryObject.SHEC
                End If
            End If
        Else
            '----------------------------------------------------------------
            'code to handle #28061
            ' if pan not furnished suricharge =0 ecess = 0  amount ponits to be considering for calculating tcs
            If Val(txtAftRebate.Text) = 0 Then
                ' Before 2023, or outside the 115BAC regime, a zero after-rebate tax also clears
                ' surcharge and cess; in the 115BAC regime from 2023 they are kept.
                If (gCurrentFinyear < 2023) Or Not SalaryObject.regime115BAC Then
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    SalaryObject.surcharge = 0
                    SalaryObject.Ecess = 0
                    SalaryObject.SHEC = 0
                End If
            End If
            ' Either way the boxes show SalaryObject's values, so zeros set just above carry
            ' through.
            If roundoffsalflag = True Then
                TxtSurcharge.Text = Math.Round(SalaryObject.surcharge)
                TxtEcess.Text = Math.Round(SalaryObject.Ecess)
                TxtSHEC.Text = Math.Round(SalaryObject.SHEC)
            Else
                '----------------------------------------------------------------
                TxtSurcharge.Text = SalaryObject.surcharge
                TxtEcess.Text = SalaryObject.Ecess
                TxtSHEC.Text = SalaryObject.SHEC
            End If
        End If
    End Sub

End Class

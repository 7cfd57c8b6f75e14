' Applies a flat 20 percent tax to the fld11 amount when PanFur is set and that amount reaches a
' threshold picked by financial year and deductee category; otherwise it only clears or rounds the
' surcharge and cess fields. It both reads and writes SalaryObject and the form's text boxes, so
' SalaryObject's tax figures must already be computed before it runs.
Option Compare Text
Imports DataAccessLayer
Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub CalTax20PANNOTAVBL(ByVal stempstr As String)
        Dim tempdblval As String

        Dim temptax As Double = 0
        tempdblval = SalaryObject.fld12


        Dim exempt As Double

        Dim Res As String
        If SalaryObject.PanFur Then


            ' Quotes in both IDs are doubled before building the query; the returned RecState,
            ' date of birth and gender (0 for Male, 1 otherwise) decide the category.
            Res = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
            Dim EmpCAtegory As String = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, Res, IIf(CmbGender.Text = "Male", 0, 1))

            Select Case gCurrentFinyear
                ' From 2019 every category shares one threshold, 2014 to 2018 vary by category,
                ' and earlier years fall to the last case.
                Case Is >= 2019

                    Select Case EmpCAtegory
                        Case "VS"
                            exempt = 500001

                        Case "S"

                            exempt = 500001

                        Case Else
                            exempt = 500001
                    End Select


                Case 2014 To 2018

                    Select Case EmpCAtegory
                        Case "VS"
                            exempt = 500001

                        Case "S"

                            exempt = 300001

                        Case Else
                            exempt = 250001
                    End Select

                Case Else
                    exempt = 200001
            End Select
            ' Example: fld11 of 600000 against 500001 gives temptax 120000; only if that exceeds
            ' the tax already in fld12 does it replace it, zeroing surcharge, cess and rebate.
            If Val(Convert.ToString(SalaryObject.fld11)) >= exempt Then

                temptax = Val(Convert.ToString(SalaryObject.fld11)) * 0.2

                If temptax > Val(tempdblval) Then
                    TxtFld15.Text = temptax
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    TxtRebate.Text = "0"
                    TxtFld12.Text = temptax
                    txtAftRebate.Text = TxtFld12.Text
                    SalaryObject.surcharge = 0
                    SalaryObject.Ecess = 0
                    SalaryObject.SHEC = 0
                    SalaryObject.Rebate87A = Val(0)
                Else
                    ' Otherwise the existing tax and its parts are shown unchanged.
                    TxtFld12.Text = tempdblval
                    TxtSurcharge.Text = SalaryObject.surcharge
                    TxtEcess.Text = SalaryObject.Ecess
                    TxtSHEC.Text = SalaryObject.SHEC
                End If
            End If

        Else
            If Val(txtAftRebate.Text) = 0 Then
                ' Zero tax after rebate clears surcharge and cess, except under regime115BAC from
                ' 2023 onward.
                If (gCurrentFinyear < 2023) Or (SalaryObject.regime115BAC = False) Then
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    SalaryObject.surcharge = 0
                    SalaryObject.Ecess = 0
                    SalaryObject.SHEC = 0
                End If
            End If

            ' Only the displayed values are rounded; SalaryObject keeps the unrounded amounts.
            If roundoffsalflag Then
                TxtSurcharge.Text = System.Math.Round(SalaryObject.surcharge, 0)
                TxtEcess.Text = System.Math.Round(SalaryObject.Ecess, 0)
                TxtSHEC.Text = System.Math.Round(SalaryObject.SHEC, 0)
            Else
                TxtSurcharge.Text = SalaryObject.surcharge
                TxtEcess.Text = SalaryObject.Ecess
                TxtSHEC.Text = SalaryObject.SHEC
            End If

        End If

    End Sub

End Class

' Recomputes the salary tax worksheet from the form's text boxes and mirrors each result into
' SalaryObject. TaxCalReset works top to bottom: deduction, taxable total, rebate, net tax and
' balance, each read back from the box it just wrote. Midway it loads fld11, fld12, surcharge,
' Ecess and SHEC and calls CalTax20PANNOTAVBL, which may raise the tax to a flat 20 percent of
' fld11 or adjust the surcharge and cess boxes. TaxCalReset then copies the final box values into
' SalaryObject. Option Compare Text makes string tests here, such as CmbGender.Text = "Male" and
' Select Case on the category, case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Math
Imports DataAccessLayer.ClsDLDataManager
Imports System.Drawing.Color
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports iTextSharp.text

Partial Public Class FrmSalaryDetails2013
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub TaxCalReset()

        ' Leaves every box and SalaryObject unchanged while either flag is set.
        If fetchingdata = True Or pauseUpdate Then
            Exit Sub
        End If
        
        Dim sTempStr As String
        Dim dATotChap6 As Double ' temp var for total of chapter VIA deductions

        Dim dATotChap4 As Double

        ' Assigning a Boolean to an Integer stores -1 for True and 0 for False, and the test
        ' len8032 = True converts back, so this branch covers 2019 onward.
        Dim len8032 As Integer = gCurrentFinyear >= 2019

        If len8032 = True Then              ' add the Standard deduction availed

            If ChkStandarddeduction.Checked = True Then

                Dim c1 As Double

                ' The doubled plus sign is a unary plus, so c1 is TxtFld1a + TxtFld1b + TxtFld1c -
                ' TxtFld2 + txtTaxSal.
                c1 = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text) + + Val(txtTaxSal.Text)

                ' The deduction is the lesser of c1 and 50000: c1 = 42000 gives 42000 and c1 =
                ' 600000 gives 50000. A negative c1 is written through unchanged.
                If c1 > 50000 Then

                    TxtFld337A.Text = "50000"

                Else

                    TxtFld337A.Text = Convert.ToString(c1)

                End If

            Else

                ' When the box is unchecked, the user's own entry is kept and only trimmed to
                ' 50000.
                TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 50000, 50000, TxtFld337A.Text)
            End If
            
        ElseIf gCurrentFinyear = 2018 Then
            
            ' 2018 applies the same rule with a cap of 40000.
            If ChkStandarddeduction.Checked = True Then

                Dim c1 As Double

                c1 = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text) + + Val(txtTaxSal.Text)

                If c1 > 40000 Then

                    TxtFld337A.Text = "40000"

                Else

                    TxtFld337A.Text = Convert.ToString(c1)

                End If

            Else

                TxtFld337A.Text = IIf(Val(TxtFld337A.Text) > 40000, 40000, TxtFld337A.Text)
            End If
            
        Else

            ' Years before 2018 get no deduction, so any entered value is overwritten with "0".
            TxtFld337A.Text = "0"

        End If

        ' TxtFld4b counts at most 5000 in this total; the field itself is capped just below.
        ' The result is floored at zero.
        dATotChap6 = Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) + Val(txtTaxSal.Text) - (Val(TxtFld2.Text) + System.Math.Min(Val(TxtFld4b.Text), 5000) + Val(TxtFld4c.Text) + Val(TxtFld337A.Text))
        If dATotChap6 < 0 Then dATotChap6 = 0

        ' The field is trimmed only after the total above has used Min, so the total and the field
        ' agree. Focus and SelectAll then put the user on the corrected value.
        If Val(TxtFld4b.Text) > 5000 Then
            TxtFld4b.Text = 5000
            TxtFld4b.Focus()
            TxtFld4b.SelectAll()
        End If
        sTempStr = Format(dATotChap6, "0.00")

        TxtFld6.Text = sTempStr
        If Val(TxtFld6.Text) < 0 Then
            TxtFld6.Text = "0"
        End If

        ' The chain runs TxtFld8 = TxtFld7 + TxtFld6, then TxtFld10 = TxtFld9I + TxtFld9II, then
        ' TxtFld11 = TxtFld8 - TxtFld10 floored at zero. For example 400000, 10000, 150000 and 0
        ' give 410000, 150000 and 260000.
        sTempStr = Format(Val(TxtFld7.Text) + Val(TxtFld6.Text), "0.00")

        TxtFld8.Text = sTempStr

        sTempStr = Format(Val(TxtFld9I.Text) + Val(TxtFld9II.Text), "0.00")

        TxtFld10.Text = sTempStr

        dATotChap4 = Val(TxtFld8.Text) - Val(TxtFld10.Text)
        If dATotChap4 < 0 Then dATotChap4 = 0

        sTempStr = Format(dATotChap4, "0.00")
        If roundoffsalflag = True Then
            ' Rounds to a multiple of ten: a remainder below 5 goes down and 5 or above goes up. For
            ' example 123454.5 becomes 123450 and 123455 becomes 123460. The rounded value loses
            ' the "0.00" format.
            sTempStr = IIf((Val(sTempStr) Mod 10) = 0, sTempStr, IIf((Val(sTempStr) Mod 10) > 0 And (Val(sTempStr) Mod 10) < 5, Val(sTempStr) - (Val(sTempStr) Mod 10), Val(sTempStr) - Val(sTempStr) Mod 10 + 10))
        End If
        TxtFld11.Text = sTempStr

        Dim State As String

        ' The deductee's RecState for the current org is read here. Only values that Val reads as
        ' 1 or 0 can receive a rebate below.
        State = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")

        ' PanFur is True unless CmbYesNo has index 1 selected; every rebate branch requires it to
        ' be False.
        SalaryObject.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)

        ' Rebate cap and income limit by year: 2019 onward 12500 up to 500000, 2017 and 2018 2500
        ' up to 350000, 2016 5000 up to 500000, 2013 to 2015 2000 up to 500000. Other years match
        ' no Case and leave TxtRebate and txtAftRebate as they were.
        Dim yearLen As Integer = gCurrentFinyear >= 2019        ' pick the rebate amount

        If yearLen = True Then

            If SalaryObject.PanFur = False Then

                If Val(State) = Val("1") Or Val(State) = Val("0") Then

                    ' The rebate is the lesser of TxtFld12 and the cap, and txtAftRebate is
                    ' TxtFld12 minus it. TxtFld12 = 9000 gives rebate 9000 and 0 after; 20000
                    ' gives 12500 and 7500. TxtFld11 = 500001 gets no rebate.
                    If Val(TxtFld11.Text) <= 500000 Then                '---- cap amount for calculating rebate

                        If Val(TxtFld12.Text) > 12500 Then

                            TxtRebate.Text = "12500"

                        Else

                            TxtRebate.Text = Val(TxtFld12.Text)  '---- txtFld12 has the value of tax with surcharge

                        End If

                        txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If

                Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
                End If

            Else

                TxtRebate.Text = "0"
                txtAftRebate.Text = TxtFld12.Text

            End If

        Else

            If gCurrentFinyear = 2017 Or gCurrentFinyear = 2018 Then


                If SalaryObject.PanFur = False Then

                    If Val(State) = 1 Or Val(State) = 0 Then

                        If Val(TxtFld11.Text) <= 350000 Then                '---- cap amount for calculating rebate

                            If Val(TxtFld12.Text) > 2500 Then

                                TxtRebate.Text = "2500"

                            Else

                                TxtRebate.Text = Val(TxtFld12.Text)  '---- txtFld12 has the value of tax with surcharge

                            End If

                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If

                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If

                Else

                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text

                End If
            ElseIf gCurrentFinyear = 2016 Then
                If SalaryObject.PanFur = False Then

                    If Val(State) = 1 Or Val(State) = 0 Then

                        If Val(TxtFld11.Text) <= 500000 Then                '---- cap amount for calculating rebate

                            If Val(TxtFld12.Text) > 5000 Then

                                TxtRebate.Text = "5000"

                            Else

                                TxtRebate.Text = Val(TxtFld12.Text)  '---- txtFld12 has the value of tax with surcharge

                            End If

                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If

                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If

                Else

                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text

                End If

            Else
                ' Only 2013, 2014 and 2015 have a Case; other years reaching here change neither
                ' rebate box.
                Select Case gCurrentFinyear
                Case 2013, 2014, 2015

                    If SalaryObject.PanFur = False Then

                        If Val(State) = 1 Or Val(State) = 0 Then

                            If Val(TxtFld11.Text) <= 500000 Then                '---- cap amount for calculating rebate

                                If Val(TxtFld12.Text) > 2000 Then

                                    TxtRebate.Text = "2000"

                                Else

                                    TxtRebate.Text = Val(TxtFld12.Text)  '---- txtFld12 has the value of tax with surcharge

                                End If

                                txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))

                            Else
                                TxtRebate.Text = "0"
                                txtAftRebate.Text = TxtFld12.Text
                            End If

                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If

                    Else

                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text

                    End If
                End Select

            End If

        End If

        If roundoffsalflag = True Then
            ' Each of after-rebate tax, surcharge, ecess and SHEC is rounded to a whole unit,
            ' halves away from zero, before summing; TxtFld13III is subtracted unrounded. For
            ' example 7500.5 and 300.4 become 7501 and 300. The Double result is stored without
            ' the "0.00" format.
            sTempStr = System.Math.Round((Val(Me.txtAftRebate.Text)), 0, MidpointRounding.AwayFromZero) + (System.Math.Round((Val(Me.TxtSurcharge.Text)), 0, MidpointRounding.AwayFromZero)) + (System.Math.Round((Val(Me.TxtEcess.Text)), 0, MidpointRounding.AwayFromZero)) + (System.Math.Round((Val(Me.TxtSHEC.Text)), 0, MidpointRounding.AwayFromZero)) - (Val(Me.TxtFld13III.Text))
        Else
            ' Both paths read the surcharge and cess boxes as they stand before CalTax20PANNOTAVBL
            ' runs.
            sTempStr = Format(Val(Me.txtAftRebate.Text) + Val(Me.TxtSurcharge.Text) + Val(Me.TxtEcess.Text) + Val(Me.TxtSHEC.Text) - Val(Me.TxtFld13III.Text), "0.00")

        End If

        TxtFld15.Text = sTempStr

        ' txt337Total is salary before txtTaxSal, and txtTotalSal adds txtTaxSal. txtWholeTax sums
        ' txtTaxDed and TxtFld16, and TxtFld17 = TxtFld15 - txtWholeTax keeps a negative result.
        txt337Total.Text = Format(Val(TxtFld1a.Text) + Val(TxtFld1b.Text) + Val(TxtFld1c.Text) - Val(TxtFld2.Text), "0.00")
        txtTotalSal.Text = Format(Val(txt337Total.Text) + Val(txtTaxSal.Text), "0.00")
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text), "0.00")
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
        ' CalTax20PANNOTAVBL reads SalaryObject.fld11, fld12, surcharge, Ecess, SHEC and PanFur,
        ' so these are assigned from this pass before it runs.
        ' TxtFld17 is set again after it, since it may replace TxtFld15.
        SalaryObject.fld11 = Val(TxtFld11.Text)
        SalaryObject.fld12 = Val(txtAftRebate.Text)
        SalaryObject.surcharge = Val(TxtSurcharge.Text)
        SalaryObject.Ecess = Val(TxtEcess.Text)
        SalaryObject.SHEC = Val(TxtSHEC.Text)
        CalTax20PANNOTAVBL(sTempStr)
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
        ' Final box values are copied into SalaryObject. fld11, fld12, surcharge, Ecess and SHEC
        ' are copied again because the call above may have rewritten their boxes. fld12 takes
        ' txtAftRebate, not TxtFld12.
        SalaryObject.fld1a = Val(TxtFld1a.Text)
        SalaryObject.fld1b = Val(TxtFld1b.Text)
        SalaryObject.fld1c = Val(TxtFld1c.Text)
        SalaryObject.fld2 = Val(TxtFld2.Text)
        SalaryObject.fld4b = Val(TxtFld4b.Text)
        SalaryObject.fld4c = Val(TxtFld4c.Text)

        SalaryObject.fld6 = Val(TxtFld6.Text)
        SalaryObject.fld337A = Val(TxtFld337A.Text)
        SalaryObject.fld7 = Val(TxtFld7.Text)
        SalaryObject.fld8 = Val(TxtFld8.Text)
        SalaryObject.fld10 = Val(TxtFld10.Text)
        SalaryObject.fld11 = Val(TxtFld11.Text)
        SalaryObject.fld12 = Val(txtAftRebate.Text)
        SalaryObject.surcharge = Val(TxtSurcharge.Text)
        SalaryObject.Ecess = Val(TxtEcess.Text)
        SalaryObject.SHEC = Val(TxtSHEC.Text)
        SalaryObject.fld13III = Val(TxtFld13III.Text)
        SalaryObject.fld15 = Val(TxtFld15.Text)
        SalaryObject.fld16 = Val(TxtFld16.Text)
        SalaryObject.fld17 = Val(TxtFld17.Text)
        SalaryObject.Rebate87A = Val(TxtRebate.Text)

        SalaryObject.PrvEmpAmt = Val(txtTaxSal.Text)
        SalaryObject.TotTaxDed = Val(txtWholeTax.Text)
        SalaryObject.PrvTaxDed = Val(txtTaxDed.Text)
        ' PanFur is set by the same rule as before the rebate step.
        SalaryObject.PanFur = IIf(CmbYesNo.SelectedIndex = 1, False, True)

        SalaryObject.IsStandardDeduction = ChkStandarddeduction.Checked

    End Sub

    ''' <summary>
    ''' Works only from SalaryObject values set by TaxCalReset plus the DOB, gender and state on the
    ''' form. With PanFur True, the tax becomes the larger of the after-rebate tax and 20 percent of
    ''' fld11 once fld11 reaches a threshold; with PanFur False, only the surcharge and cess boxes
    ''' are rewritten.
    ''' </summary>
    Private Sub CalTax20PANNOTAVBL(ByVal stempstr As String)

        Dim stemp2 As String

        ' The after-rebate tax, held as text for the comparison below.
        stemp2 = SalaryObject.fld12

        Dim dTax20 As Double = 0

        If SalaryObject.PanFur = True Then

            ' retrieve state value from deductee master
            Dim State As String
            State = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
            ' end retrieve state value from deductee master

            Dim sEmpCategory As String
            ' The gender argument is 0 when the combo text equals "Male" without regard to case,
            ' and 1 for anything else.
            sEmpCategory = GetEmpCategory(gCurrentFinyear, DateTimePickerDOB.Value, State, IIf(CmbGender.Text = "Male", 0, 1))

            Dim iSlab As Double

            ' From 2019 every category uses 500001.
            If gCurrentFinyear >= 2019 Then

                Select Case sEmpCategory

                    Case "VS"
                        iSlab = 500001

                    Case "S"
                        iSlab = 500001

                    Case Else
                        iSlab = 500001

                End Select

            Else

                ' Before 2019, 2014 to 2018 use 500001 for "VS", 300001 for "S" and 250001 for any
                ' other category; every other year uses 200001 whatever the category.
                Select Case gCurrentFinyear

                    Case 2014, 2015, 2016, 2017, 2018

                        Select Case sEmpCategory

                            Case "VS"
                                iSlab = 500001

                            Case "S"
                                iSlab = 300001

                            Case Else
                                iSlab = 250001

                        End Select

                    Case Else
                        iSlab = 200001


                End Select


            End If


            ' Below iSlab nothing here changes. For example fld11 = 600000 in 2019 gives dTax20 =
            ' 120000, which replaces an after-rebate tax of 45000.
            If Val(Convert.ToString(SalaryObject.fld11)) >= iSlab Then

                dTax20 = Val(Convert.ToString(SalaryObject.fld11)) * 0.2

                If dTax20 > Val(stemp2) Then
                    ' The 20 percent amount becomes the final tax directly, with surcharge, cess
                    ' and rebate zeroed. TxtFld12 and txtAftRebate also get it, so the copy back
                    ' in TaxCalReset stores it as fld12.
                    TxtFld15.Text = dTax20
                    TxtSurcharge.Text = "0"
                    TxtEcess.Text = "0"
                    TxtSHEC.Text = "0"
                    TxtRebate.Text = "0"
                    TxtFld12.Text = dTax20
                    txtAftRebate.Text = TxtFld12.Text
                    SalaryObject.surcharge = 0
                    SalaryObject.Ecess = 0
                    SalaryObject.SHEC = 0
                    SalaryObject.Rebate87A = Val(0)

                Else
                    ' The computed tax stands: TxtFld12 receives the after-rebate value, and the
                    ' surcharge and cess boxes are refilled from SalaryObject.
                    TxtFld12.Text = stemp2
                    TxtSurcharge.Text = SalaryObject.surcharge
                    TxtEcess.Text = SalaryObject.Ecess
                    TxtSHEC.Text = SalaryObject.SHEC

                End If


            End If

        Else

            ' With nothing left after the rebate, surcharge, ecess and SHEC are zeroed in both the
            ' boxes and SalaryObject.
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
                ' SalaryObject was loaded from these same boxes just before the call, so this
                ' rewrites them with their own values.
                TxtSurcharge.Text = SalaryObject.surcharge
                TxtEcess.Text = SalaryObject.Ecess
                TxtSHEC.Text = SalaryObject.SHEC

            End If

        End If
    End Sub
End Class

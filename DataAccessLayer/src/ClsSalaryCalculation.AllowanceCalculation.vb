Imports DataAccessLayer.ClsCommon
Imports DataAccessLayer.ClsSalaryCalculation.SalaryComponent
Imports GenricClass
Imports System.Data.SqlClient

Partial Public Class ClsSalaryCalculation

    Partial Public Class AllowancesCalculation

        ''' <summary>
        ''' AllowancesCalculation class for calculation all value of allowances and return the value in 
        ''' </summary>
        ''' <param name="basicSalary"></param>
        ''' <param name="employeeType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CalEntertainmentAllowance(ByVal basicSalary As Double, ByVal allowanceReceived As Double, ByVal employeeType As String, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            Dim ExemptedEntertainmentAllowance As Decimal = 0 ' this is include value where allowance may be exempted or may not be or may be the part this allowance.
            ' The exemption is the least of 20% of basic, the amount received and this cap.
            ' Example: basic 20000, received 6000, year 2021. The three values are 4000, 6000 and
            ' 5000, so 4000 is exempt and 2000 taxable.
            Dim MaxExemptionAllowanceLimitValue As Decimal = 0

            'Exemption limit of the allowance in 2020
            If gCurrentFinyear >= 2020 Then
                ' Before 2020 the cap stays 0. Math.Min then gives no exemption for non-negative
                ' inputs, and the whole allowance is taxable.
                MaxExemptionAllowanceLimitValue = 5000
            End If
            'check limit amount
            If employeeType = "A" Or employeeType = "S" Then
                'basic salary 20 percent
                Dim BasicPerValue = basicSalary * Convert.ToDecimal(0.2)
                'Finding min value of basicsalary and allowance recieved
                ExemptedEntertainmentAllowance = Math.Min(Math.Min(BasicPerValue, allowanceReceived), MaxExemptionAllowanceLimitValue)
            Else
                ' Only employee types "A" and "S" can get any exemption. Every other type is fully
                ' taxable.
                ExemptedEntertainmentAllowance = 0
            End If
            ' Zeroing after the Min makes the taxable figure below the whole allowance. Both
            ' results are then rounded with Math.Round's default, which sends halves to the even
            ' whole number (2.5 becomes 2).
            If IsNewRegime Then ExemptedEntertainmentAllowance = 0
            'Calculation of Exempted and taxable Allowance
            'Calculating Exempted Value
            Result.ExemptedAllowance = Math.Round(ExemptedEntertainmentAllowance)
            'Taxable value calculation
            Result.TaxableAllowance = Math.Round(allowanceReceived - ExemptedEntertainmentAllowance)
            Return Result
        End Function


        ''' <summary>
        ''' calculation of transportation allowance for other employees.
        ''' </summary>
        ''' <param name="allowanceReceived"></param>
        ''' <param name="modeOfComputation"></param>
        ''' <param name="isHandicap"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CalTransportAllowanceOther(ByVal allowanceReceived As Double, ByVal modeOfComputation As Boolean, ByVal isHandicap As Boolean, ByVal gCurrentFinyear As Integer) As HRAValues
            'Variable Section
            Dim ExemptedTransAllowance As Decimal = 0 ' this is include value where allowance may be exempted or may not be or may be the part this allowance.
            ' This method takes no regime flag, so the exemption is given in every regime.
            Dim TaxableTransAllowance As Decimal = 0
            Dim UpperLimitOfTransportAllowance As Decimal = 0 'exemption upper limit for this allowance(final result 800/1600)
            Dim MaxAllowanceAtRespectiveCity As Decimal = 0 'Depends upon category of city(final result 800/1600'3200)
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0

            ' Limit table: before 2016, 800 and 1600. For 2016 and 2017, 1600 and 3200 for
            ' everyone. From 2018, 1600 and 3200 for the handicapped only; others get 0 and are
            ' fully taxable.
            If gCurrentFinyear >= 2016 Then
                If gCurrentFinyear >= 2018 And Not isHandicap Then
                    UpperLimitOfTransportAllowance = 0
                    MaxAllowanceAtRespectiveCity = 0
                Else
                    UpperLimitOfTransportAllowance = 1600
                    MaxAllowanceAtRespectiveCity = 3200
                End If
            Else
                UpperLimitOfTransportAllowance = 800
                MaxAllowanceAtRespectiveCity = 1600
            End If

            'Enter amount in monthrs
            If modeOfComputation = False Then
                ' False scales both limits by 12, e.g. 3200 becomes 38400. With True the monthly
                ' figures are used as they stand.
                UpperLimitOfTransportAllowance = UpperLimitOfTransportAllowance * 12
                MaxAllowanceAtRespectiveCity = MaxAllowanceAtRespectiveCity * 12
            End If
            'Check if the employee has Handicap state
            If isHandicap = True Then
                ' Handicapped employees are measured against the larger limit, others against the
                ' smaller one. Example: 2017, True, handicapped, received 4000. Taxable is 800 and
                ' exempt 3200.
                TaxableTransAllowance = CDec(allowanceReceived - MaxAllowanceAtRespectiveCity)
            Else
                TaxableTransAllowance = CDec(allowanceReceived - UpperLimitOfTransportAllowance)
            End If

            ' Both branches compute exempt as received minus taxable. Once taxable is clamped to
            ' 0, the whole amount received is exempt.
            If (TaxableTransAllowance < 0) Then
                TaxableTransAllowance = 0
                ExemptedTransAllowance = CDec(allowanceReceived - TaxableTransAllowance)
            Else
                ExemptedTransAllowance = CDec(allowanceReceived - TaxableTransAllowance)
            End If

            ' This is reached only when allowanceReceived is negative. Both results then end as 0.
            If (ExemptedTransAllowance < 0) Then
                ExemptedTransAllowance = 0
            End If
            'Calculation of Exempted and taxable Allowance
            'Calculating Exempted Value
            Result.ExemptedAllowance = ExemptedTransAllowance
            'Taxable value calculation
            Result.TaxableAllowance = TaxableTransAllowance
            Return Result
        End Function

        ''' <summary>
        ''' conveyance allowance calculation coming is start form 2020 so we set them is as it is received by the employee
        ''' </summary>
        ''' <param name="amtRec"></param>
        ''' <param name="amountSpent"></param>
        ''' <param name="gCurrentFinyear"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CalConveyanceAllowance(ByVal amtRec As Double, ByVal amountSpent As Double, ByVal gCurrentFinyear As Integer) As ClsSalaryCalculation.AllowancesCalculation.HRAValues
            'Variable Section
            Dim exemptedConveyanceAllowance As Decimal = 0 ' this is include value where allowance may be exempted or may not be or may be the part this allowance.
            Dim taxableConveyanceAllowance As Decimal = 0
            Dim exemptedTourAllowance As Decimal = 0 ' this is include value where allowance may be exempted or may not be or may be the part this allowance.
            Dim taxableTourAllowance As Decimal = 0
            Dim result As New HRAValues
            'Initialising Structure
            result.TaxableAllowance = 0
            result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                ' The exemption is the lesser of amount received and amount spent. Example:
                ' received 10000, spent 7000. 7000 is exempt and 3000 taxable.
                exemptedConveyanceAllowance = Math.Min(amtRec, amountSpent)
                taxableConveyanceAllowance = CDec(amtRec - exemptedConveyanceAllowance)
                ' These clamps stop negative inputs from producing negative results.
                If exemptedConveyanceAllowance <= 0 Then exemptedConveyanceAllowance = 0
                If taxableConveyanceAllowance <= 0 Then taxableConveyanceAllowance = 0
            End If
            'Calculation of Exempted and taxable Allowance
            'Calculating Exempted Value
            result.ExemptedAllowance = exemptedConveyanceAllowance
            'Taxable value calculation
            result.TaxableAllowance = taxableConveyanceAllowance
            Return result
        End Function

        'Research Allowance
        Public Function CalResearchAllowance(ByVal amtRec As Double, ByVal amountSpent As Double, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedTransAllowance As Decimal = 0 ' this is include value where allowance may be exempted or may not be or may be the part this allowance.
            Dim TaxableTransAllowance As Decimal = 0
            Dim exemptedTourAllowance As Decimal = 0 ' this is include value where allowance may be exempted or may not be or may be the part this allowance.
            Dim taxableTourAllowance As Decimal = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0

            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                ExemptedTransAllowance = Math.Min(amtRec, amountSpent)
                ' Zeroing before the subtraction makes the whole amount received taxable under the
                ' new regime.
                If IsNewRegime Then ExemptedTransAllowance = 0
                TaxableTransAllowance = CDec(amtRec - ExemptedTransAllowance)
                If ExemptedTransAllowance <= 0 Then ExemptedTransAllowance = 0
                If TaxableTransAllowance <= 0 Then TaxableTransAllowance = 0
            End If
            'Calculation of Exempted and taxable Allowance
            'Calculating Exempted Value
            Result.ExemptedAllowance = ExemptedTransAllowance
            'Taxable value calculation
            Result.TaxableAllowance = TaxableTransAllowance
            Return Result
        End Function


        ''' <summary>
        ''' The exemption is the lesser of amount received and amount spent, from 2020 only; before
        ''' that both results are 0. The new regime makes the full amount taxable.
        ''' </summary>
        Public Function CalHelperAllowance(ByVal allowanceReceived As Double, ByVal amountSpentForAllowance As Double, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedTransAllowance As Decimal = 0 ' this is include value where allowance may be exempted or may not be or may be the part this allowance.
            Dim TaxableTransAllowance As Decimal = 0
            Dim exemptedTourAllowance As Decimal = 0 ' this is include value where allowance may be exempted or may not be or may be the part this allowance.
            Dim taxableTourAllowance As Decimal = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                'Calulation of exempted transport allowance
                ExemptedTransAllowance = Math.Min(allowanceReceived, amountSpentForAllowance)

                ' This must come before the taxable line so the full allowance becomes taxable.
                If IsNewRegime Then ExemptedTransAllowance = 0
                'calculation of none exempted value
                TaxableTransAllowance = CDec(allowanceReceived - ExemptedTransAllowance)
                If ExemptedTransAllowance <= 0 Then ExemptedTransAllowance = 0
                If TaxableTransAllowance <= 0 Then TaxableTransAllowance = 0
            End If
            'Calculation of Exempted and taxable Allowance
            'Calculating Exempted Value
            Result.ExemptedAllowance = ExemptedTransAllowance
            'Taxable value calculation
            Result.TaxableAllowance = TaxableTransAllowance
            Return Result
        End Function

        ''' <summary>
        ''' Same rule as CalHelperAllowance: the lesser of received and spent is exempt, from 2020
        ''' only, and nothing is exempt under the new regime.
        ''' </summary>
        Public Function CalUniformAllowance(ByVal allowanceReceived As Double, ByVal amountSpentForAllowance As Double, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedTransAllowance As Decimal = 0 ' this is include value where allowance may be exempted or may not be or may be the part this allowance.
            Dim TaxableTransAllowance As Decimal = 0
            Dim exemptedTourAllowance As Decimal = 0 ' this is include value where allowance may be exempted or may not be or may be the part this allowance.
            Dim taxableTourAllowance As Decimal = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                'Calulation of exempted transport allowance
                ExemptedTransAllowance = Math.Min(allowanceReceived, amountSpentForAllowance)

                ' This must come before the taxable line so the full allowance becomes taxable.
                If IsNewRegime Then ExemptedTransAllowance = 0

                'calculation of none exempted value
                TaxableTransAllowance = CDec(allowanceReceived - ExemptedTransAllowance)
                If ExemptedTransAllowance <= 0 Then ExemptedTransAllowance = 0
                If TaxableTransAllowance <= 0 Then TaxableTransAllowance = 0
            End If
            'Calculation of Exempted and taxable Allowance
            'Calculating Exempted Value
            Result.ExemptedAllowance = ExemptedTransAllowance
            'Taxable value calculation
            Result.TaxableAllowance = TaxableTransAllowance
            Return Result
        End Function

        ''' <summary>
        ''' Caps by aop from 2020. Before 2020 both results are 0.
        ''' </summary>
        Public Function CalHillyAreaAllowance(ByVal amountReceived As Double, ByVal aop As Short, ByVal IsYearly As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                ' Monthly caps are the yearly ones divided by 12: 9600/12 = 800, 84000/12 = 7000,
                ' 3600/12 = 300.
                If IsYearly = True Then
                    Select Case aop
                        Case 1  'Area id Northern Himachal Pradesh(Scale I to IV)
                            If amountReceived <= 9600 Then
                                Result.TaxableAllowance = 0
                                Result.ExemptedAllowance = amountReceived
                            Else
                                Result.TaxableAllowance = amountReceived - 9600
                                Result.ExemptedAllowance = 9600
                            End If
                        Case 2  'Area id Drass(Scale I to IV)
                            If amountReceived <= 84000 Then
                                Result.TaxableAllowance = 0
                                Result.ExemptedAllowance = amountReceived
                            Else
                                Result.TaxableAllowance = amountReceived - 84000
                                Result.ExemptedAllowance = 84000
                            End If
                        Case 3  'Area id Himachal Pradesh(Scale I)
                            If amountReceived <= 3600 Then
                                Result.TaxableAllowance = 0
                                Result.ExemptedAllowance = amountReceived
                            Else
                                Result.TaxableAllowance = amountReceived - 3600
                                Result.ExemptedAllowance = 3600
                            End If
                        ' Any aop other than 1, 2 or 3 gets no exemption.
                        Case Else
                            Result.TaxableAllowance = amountReceived
                            Result.ExemptedAllowance = 0
                    End Select
                Else
                    ' Example: aop 2, monthly, 7500 received. 7000 is exempt and 500 taxable.
                    Select Case aop
                        Case 1  'Area id Northern Himachal Pradesh(Scale I to IV)
                            If amountReceived <= 800 Then
                                Result.TaxableAllowance = 0
                                Result.ExemptedAllowance = amountReceived
                            Else
                                Result.TaxableAllowance = amountReceived - 800
                                Result.ExemptedAllowance = 800
                            End If
                        Case 2  'Area id Drass(Scale I to IV)
                            If amountReceived <= 7000 Then
                                Result.TaxableAllowance = 0
                                Result.ExemptedAllowance = amountReceived
                            Else
                                Result.TaxableAllowance = amountReceived - 7000
                                Result.ExemptedAllowance = 7000
                            End If
                        Case 3  'Area id Himachal Pradesh(Scale I)
                            If amountReceived <= 300 Then
                                Result.TaxableAllowance = 0
                                Result.ExemptedAllowance = amountReceived
                            Else
                                Result.TaxableAllowance = amountReceived - 300
                                Result.ExemptedAllowance = 300
                            End If
                        Case Else
                            Result.TaxableAllowance = amountReceived
                            Result.ExemptedAllowance = 0
                    End Select
                End If
            End If

            ' The exempt part moves into taxable, so the total stays equal to amountReceived.
            ' Before 2020 both are 0, so nothing changes.
            If IsNewRegime Then
                Result.TaxableAllowance = Result.TaxableAllowance + Result.ExemptedAllowance
                Result.ExemptedAllowance = 0
            End If
            Return Result
        End Function


        ''' <summary>
        ''' Only tribal employees get a cap: 200 a month from 2020, and 0 before that or under the
        ''' new regime.
        ''' </summary>
        Public Function CalSpecialCompensatoryAllowance(ByVal allowanceReceived As Double, ByVal modeOfComputation As Boolean, ByVal isTribalEmployee As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedSPLAllowance As Decimal = 0
            Dim TaxableSPLAllowance As Decimal = 0
            Dim UpperLimit As Double = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            'Calculating upper limit
            If gCurrentFinyear >= 2020 Then
                UpperLimit = 200
            End If
            ' The limit is zeroed before the ×12 step. Under the new regime a tribal employee
            ' therefore falls into the over-limit branch, and the whole amount becomes taxable.
            If IsNewRegime Then UpperLimit = 0
            ' False scales the limit by 12, as in CalTransportAllowanceOther.
            If Not modeOfComputation Then
                UpperLimit = UpperLimit * 12
            End If

            ' Example: tribal, 2021, modeOfComputation False, received 3000. The limit is 2400, so
            ' 2400 is exempt and 600 taxable.
            If isTribalEmployee Then
                If allowanceReceived <= UpperLimit Then
                    TaxableSPLAllowance = 0
                    ExemptedSPLAllowance = allowanceReceived
                Else
                    TaxableSPLAllowance = CDec(allowanceReceived - UpperLimit)
                    ExemptedSPLAllowance = UpperLimit
                End If
            Else
                TaxableSPLAllowance = allowanceReceived
                ExemptedSPLAllowance = 0
            End If

            If ExemptedSPLAllowance <= 0 Then
                ExemptedSPLAllowance = 0
            End If

            ' For non-negative amounts, recomputing received minus taxable gives the same
            ' exemption the branches above set.
            If (TaxableSPLAllowance < 0) Then
                TaxableSPLAllowance = 0
            Else
                ExemptedSPLAllowance = CDec(allowanceReceived - TaxableSPLAllowance)
            End If

            If IsNewRegime Then ExemptedSPLAllowance = 0
            'Calculation of Exempted and taxable Allowance
            'Calculating Exempted Value
            Result.ExemptedAllowance = ExemptedSPLAllowance
            'Taxable value calculation
            Result.TaxableAllowance = TaxableSPLAllowance
            Return Result
        End Function

        'Transport allowance for Employee(for all the employees other than visually impaired or suffering from any permanent disabilities of lower extremities)
        Public Function CalEmpTransportAllowance(ByVal inputValue As Double, ByVal isDataYearly As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedTransAllowance As Decimal = 0
            Dim UpperLimit As Double = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            'Calculating upper limit
            If gCurrentFinyear >= 2020 Then
                If isDataYearly Then
                    UpperLimit = 120000
                Else
                    UpperLimit = 10000
                End If
            End If

            If ExemptedTransAllowance <= 0 Then
                ExemptedTransAllowance = 0
            End If
            ' The exemption is 70% of the input, capped at 120000 yearly or 10000 monthly from
            ' 2020; before 2020 the cap stays 0. Example: monthly 12000 gives 8400 exempt and 3600
            ' taxable. Monthly 20000 gives 14000, capped to 10000, so 10000 is taxable.
            ExemptedTransAllowance = Math.Min(inputValue * 0.7, UpperLimit)
            ' Midpoints round away from zero here, unlike the default used in
            ' CalEntertainmentAllowance. For example, 700.7 becomes 701.
            ExemptedTransAllowance = Math.Round(ExemptedTransAllowance, 0, MidpointRounding.AwayFromZero)
            ' This runs after rounding and before the subtraction below, so under the new regime
            ' the whole input is taxable.
            If IsNewRegime Then ExemptedTransAllowance = 0
            Result.ExemptedAllowance = ExemptedTransAllowance
            Result.TaxableAllowance = inputValue - ExemptedTransAllowance
            Return Result
        End Function

        'ChildrenEducationallowance calculation code
        Public Function ChildrenEducationAllowance(ByVal noOfChildren As Short, ByVal amountReceived As Double, ByVal modeOfComputation As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedChildrenEducationAllowance As Decimal = 0
            Dim TaxableChildrenEducationAllowance As Decimal = 0
            Dim UpperLimit As Double = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            'Calculating upper limit
            UpperLimit = 100
            ' The ×12 scaling happens only from 2020. For earlier years the limit stays 100
            ' whatever modeOfComputation says.
            If gCurrentFinyear >= 2020 Then
                If modeOfComputation = False Then
                    UpperLimit = UpperLimit * 12
                End If
            End If
            ' Example: 2 children, 2021, modeOfComputation False, received 3000. The limit is
            ' 2400, so 2400 is exempt and 600 taxable.
            If noOfChildren > 0 Then
                ' Math.Min(2, noOfChildren) makes the cap per child, for at most two children.
                ' With no children this block is skipped and the exemption stays 0.
                UpperLimit = UpperLimit * Math.Min(Convert.ToInt16(2), noOfChildren)
                ExemptedChildrenEducationAllowance = Math.Min(amountReceived, UpperLimit)
            End If
            If IsNewRegime Then ExemptedChildrenEducationAllowance = 0
            TaxableChildrenEducationAllowance = amountReceived - ExemptedChildrenEducationAllowance
            Result.ExemptedAllowance = ExemptedChildrenEducationAllowance
            Result.TaxableAllowance = TaxableChildrenEducationAllowance
            Return Result
        End Function

        'ChildrenHostelAllowance calculation code
        Public Function ChildrenHostelAllowance(ByVal noOfChildren As Short, ByVal amountReceived As Double, ByVal modeOfComputation As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedChildrenHostelAllowance As Decimal = 0
            Dim TaxableChildrenHostelAllowance As Decimal = 0
            Dim UpperLimit As Double = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            'Calculating upper limit
            UpperLimit = 300
            ' The ×12 scaling applies only from 2020. Earlier years keep 300 whatever
            ' modeOfComputation says.
            If gCurrentFinyear >= 2020 Then
                If modeOfComputation = False Then
                    UpperLimit = UpperLimit * 12
                End If
            End If
            ' Same per-child rule as ChildrenEducationAllowance. Example: 1 child, 2021,
            ' modeOfComputation False, received 5000. The limit is 3600, so 3600 is exempt and
            ' 1400 taxable.
            If noOfChildren > 0 Then
                UpperLimit = UpperLimit * Math.Min(Convert.ToInt16(2), noOfChildren)
                ExemptedChildrenHostelAllowance = Math.Min(amountReceived, UpperLimit)
            End If
            If IsNewRegime Then ExemptedChildrenHostelAllowance = 0
            TaxableChildrenHostelAllowance = amountReceived - ExemptedChildrenHostelAllowance
            Result.ExemptedAllowance = ExemptedChildrenHostelAllowance
            Result.TaxableAllowance = TaxableChildrenHostelAllowance
            Return Result
        End Function

        'Compensatory Field Area Allowance (all other employees)(CFA)
        Public Function CalCompensatoryFieldAreaAllowance(ByVal inputValue As Double, ByVal IsDataYearly As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedCFA As Decimal = 0
            Dim TaxableCFA As Decimal = 0
            Dim UpperLimit As Double = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            'Calculating upper limit
            If gCurrentFinyear >= 2020 Then
                If IsDataYearly Then
                    UpperLimit = 31200
                Else
                    UpperLimit = 2600
                End If
            End If
            ' Before 2020 the limit stays 0, so a positive input is fully taxable. Example:
            ' monthly 3000 gives 2600 exempt and 400 taxable.
            ExemptedCFA = Math.Min(inputValue, UpperLimit)
            If IsNewRegime Then ExemptedCFA = 0
            Result.ExemptedAllowance = ExemptedCFA
            Result.TaxableAllowance = inputValue - ExemptedCFA
            Return Result
        End Function

        'Compesatory modified field area allowance (CMFA)
        Public Function CalCompensatoryModifiedFieldAreaAllowance(ByVal allowanceReceived As Double, ByVal modeOfComputation As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedCMFA As Decimal = 0
            Dim TaxableCMFA As Decimal = 0
            Dim UpperLimit As Double = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                UpperLimit = 1000
            End If
            ' Unlike CalTransportAllowanceOther and CalSpecialCompensatoryAllowance, where False
            ' scales the limit, here True does. For example, True gives 1000 × 12 = 12000.
            If modeOfComputation = True Then
                'Enterd modeOfComputation(1 month, entered amount ) is multiplied by 12 to calulate for a year.
                UpperLimit = UpperLimit * 12
            End If
            ' Zero or negative amounts leave both results at 0, not just the exemption.
            If allowanceReceived > 0 Then
                ' Example: True, 15000 received. The limit is 12000, so 12000 is exempt and 3000
                ' taxable.
                If allowanceReceived <= UpperLimit Then
                    ExemptedCMFA = allowanceReceived
                    If IsNewRegime Then ExemptedCMFA = 0
                    TaxableCMFA = allowanceReceived - ExemptedCMFA
                Else
                    ExemptedCMFA = UpperLimit
                    If IsNewRegime Then ExemptedCMFA = 0
                    TaxableCMFA = allowanceReceived - ExemptedCMFA
                End If
            End If
            Result.ExemptedAllowance = ExemptedCMFA
            Result.TaxableAllowance = TaxableCMFA
            Return Result
        End Function

        'Counter Insurgency Allowance
        Public Function CalCounterInsurgencyAllowance(ByVal allowanceReceived As Double, ByVal modeOfComputation As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedCIA As Decimal = 0
            Dim TaxableCIA As Decimal = 0
            Dim UpperLimit As Double = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                UpperLimit = 3900
            End If
            ' As in the CMFA method, True scales the limit by 12 here, so 3900 becomes 46800.
            If modeOfComputation = True Then
                'Enterd modeOfComputation(1 month, entered amount ) is multiplied by 12 to calulate for a year.
                UpperLimit = UpperLimit * 12
            End If
            ' Zero or negative amounts leave both results at 0. Example: True, 50000 received
            ' gives 46800 exempt and 3200 taxable.
            If allowanceReceived > 0 Then
                If allowanceReceived <= UpperLimit Then
                    ExemptedCIA = allowanceReceived
                    If IsNewRegime Then ExemptedCIA = 0
                    TaxableCIA = allowanceReceived - ExemptedCIA
                Else
                    ExemptedCIA = UpperLimit
                    If IsNewRegime Then ExemptedCIA = 0
                    TaxableCIA = allowanceReceived - ExemptedCIA
                End If
            End If
            Result.ExemptedAllowance = ExemptedCIA
            Result.TaxableAllowance = TaxableCIA
            Return Result
        End Function

        'Underground Allowance
        Public Function CalUndergroundAllowance(ByVal ARMi As Double, ByVal isYearly As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedUGA As Decimal = 0
            Dim TaxableUGA As Decimal = 0
            Dim UpperLimit As Double = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                If isYearly = True Then
                    UpperLimit = 9600
                Else
                    UpperLimit = 800
                End If
            End If
            ' Non-positive input leaves both results at 0. ARMi is ByVal, so resetting it changes
            ' only the local copy.
            If ARMi <= 0 Then
                ARMi = 0
            Else
                ' Example: monthly 1000. The cap is 800, so 800 is exempt and 200 taxable. Before
                ' 2020 the cap is 0, so all of it is taxable.
                If ARMi <= UpperLimit Then
                    ExemptedUGA = ARMi
                    If IsNewRegime Then ExemptedUGA = 0
                    TaxableUGA = ARMi - ExemptedUGA
                Else
                    ExemptedUGA = UpperLimit
                    If IsNewRegime Then ExemptedUGA = 0
                    TaxableUGA = ARMi - ExemptedUGA
                End If
            End If
            Result.ExemptedAllowance = ExemptedUGA
            Result.TaxableAllowance = TaxableUGA
            Return Result
        End Function

        'High Altitude Allowance
        Public Function CalHighAltitudeAllowance(ByVal inputValue As Double, ByVal altitudeRangeId As Integer, ByVal isDataYearly As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedChildrenHostelAllowance As Decimal = 0
            Dim TaxableChildrenHostelAllowance As Decimal = 0
            Dim UpperLimit As Double = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                If isDataYearly Then
                    ' Id 2 takes the lower caps. Every other id takes the higher ones. Monthly
                    ' caps are the yearly ones divided by 12: 12720/12 = 1060, 19200/12 = 1600.
                    If altitudeRangeId = 2 Then 'Between 9000 to 12000 feet
                        UpperLimit = 12720
                    Else  'Above 12000 feet
                        UpperLimit = 19200
                    End If
                Else
                    If altitudeRangeId = 2 Then 'Between 9000 to 12000 feet
                        UpperLimit = 1060
                    Else  'Above 12000 feet
                        UpperLimit = 1600
                    End If
                End If
            End If
            ' Ids 0 and 1 are fully taxable in either regime, so the regime flag is checked only
            ' in the other branch.
            If altitudeRangeId = 1 Or altitudeRangeId = 0 Then
                ExemptedChildrenHostelAllowance = 0
                TaxableChildrenHostelAllowance = inputValue
            Else
                ' Example: id 3, monthly 2000. 1600 is exempt and 400 taxable.
                ExemptedChildrenHostelAllowance = Math.Min(inputValue, UpperLimit)
                If IsNewRegime Then ExemptedChildrenHostelAllowance = 0
                TaxableChildrenHostelAllowance = inputValue - ExemptedChildrenHostelAllowance
            End If
            Result.ExemptedAllowance = ExemptedChildrenHostelAllowance
            Result.TaxableAllowance = TaxableChildrenHostelAllowance
            Return Result
        End Function


        'Highly Active Area Allowance
        Public Function CalHighlyActiveAreaAllowance(ByVal inputValue As Double, ByVal isDataYearly As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedHAA As Decimal = 0
            Dim TaxableHAA As Decimal = 0
            Dim UpperLimit As Double = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                If isDataYearly Then
                    UpperLimit = 50400
                Else
                    UpperLimit = 4200
                End If
            End If
            ' Example: monthly 5000. 4200 is exempt and 800 taxable. Before 2020 the cap is 0, so
            ' a positive input is fully taxable.
            ExemptedHAA = Math.Min(inputValue, UpperLimit)
            If IsNewRegime Then ExemptedHAA = 0
            TaxableHAA = inputValue - ExemptedHAA
            Result.ExemptedAllowance = ExemptedHAA
            Result.TaxableAllowance = TaxableHAA
            Return Result
        End Function

        'Island Duty Allowance
        Public Function CalIslandDutyAllowance(ByVal amtRec As Double, ByVal isyear As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedIDA As Decimal = 0
            Dim TaxableIDA As Decimal = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                If isyear = True Then
                    ' Before 2020 both results stay 0. Example: yearly 45000 gives 39000 exempt
                    ' and 6000 taxable.
                    If amtRec <= 39000 Then
                        ExemptedIDA = amtRec
                        If IsNewRegime Then ExemptedIDA = 0
                        TaxableIDA = amtRec - ExemptedIDA
                    Else '39000
                        ExemptedIDA = 39000
                        If IsNewRegime Then ExemptedIDA = 0
                        TaxableIDA = amtRec - ExemptedIDA
                    End If
                Else
                    ' Example: monthly 4000. 3250 is exempt and 750 taxable.
                    If amtRec <= 3250 Then  ' It is monthly basis calculation 39000/12 = 3250
                        ExemptedIDA = amtRec
                        If IsNewRegime Then ExemptedIDA = 0
                        TaxableIDA = amtRec - ExemptedIDA
                    Else '3250
                        ExemptedIDA = 3250
                        If IsNewRegime Then ExemptedIDA = 0
                        TaxableIDA = amtRec - ExemptedIDA
                    End If
                End If
            End If
            Result.ExemptedAllowance = ExemptedIDA
            Result.TaxableAllowance = TaxableIDA
            Return Result
        End Function

        'Daily Allowance for  known places
        Public Function CalDailyAllowance(ByVal allowanceReceived As Double, ByVal amountSpentForAllowance As Double, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedDailyTransAllowance As Decimal = 0
            Dim TaxableDailyTransAllowance As Decimal = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                'Calulation of exempted daily allowance
                ExemptedDailyTransAllowance = Math.Min(allowanceReceived, amountSpentForAllowance)
                ' The order matters as in the other received-versus-spent methods: zero first,
                ' then subtract, so the full amount is taxable.
                If IsNewRegime Then ExemptedDailyTransAllowance = 0
                'calculation of none exempted value
                TaxableDailyTransAllowance = CDec(allowanceReceived - ExemptedDailyTransAllowance)
            End If
            'Calculation of Exempted and taxable Allowance
            'Calculating Exempted Value
            Result.ExemptedAllowance = ExemptedDailyTransAllowance
            'Taxable value calculation
            Result.TaxableAllowance = TaxableDailyTransAllowance
            Return Result
        End Function
        '**********************************************************************************************************************************************************
        'Border AreaAllowance
        Public Function CalBorderAreaAllowance(ByVal ARMi As Double, ByVal AOP As Integer, ByVal isDataYearly As Boolean, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedLSUpperALimit As Decimal = 0
            Dim TaxableLSUpperLimit As Decimal = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                ' Monthly caps are the yearly ones divided by 12: 15600 to 1300, 13200 to 1100,
                ' 12600 to 1050, 9000 to 750, 3600 to 300, 2400 to 200. Before 2020 both results
                ' stay 0.
                Select Case AOP
                    Case 5  'For Mizoram, Tripura, Char Island, Rangat Island, Diglipur Island
                        If isDataYearly = True Then
                            If ARMi <= 15600 Then
                                TaxableLSUpperLimit = 0
                                ExemptedLSUpperALimit = ARMi
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                            Else '(15600, 0)
                                ExemptedLSUpperALimit = 15600
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                                TaxableLSUpperLimit = ARMi - ExemptedLSUpperALimit
                            End If
                        Else
                            If ARMi <= 1300 Then
                                TaxableLSUpperLimit = 0
                                ExemptedLSUpperALimit = ARMi
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                            Else '(1300, 0)
                                ExemptedLSUpperALimit = 1300
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                                TaxableLSUpperLimit = ARMi - ExemptedLSUpperALimit
                            End If
                        End If
                    Case 6  'For Ladakh
                        If isDataYearly = True Then
                            If ARMi <= 13200 Then
                                TaxableLSUpperLimit = 0
                                ExemptedLSUpperALimit = ARMi
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                            Else '(13200, 0)
                                ExemptedLSUpperALimit = 13200
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                                TaxableLSUpperLimit = ARMi - ExemptedLSUpperALimit
                            End If
                        Else
                            If ARMi <= 1100 Then
                                TaxableLSUpperLimit = 0
                                ExemptedLSUpperALimit = ARMi
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                            Else '(1100, 0)
                                ExemptedLSUpperALimit = 1100
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                                TaxableLSUpperLimit = ARMi - ExemptedLSUpperALimit
                            End If
                        End If
                    Case 7  'For Sikkim, Uttarakhand, Himachal Pradesh
                        If isDataYearly = True Then
                            If ARMi <= 12600 Then
                                TaxableLSUpperLimit = 0
                                ExemptedLSUpperALimit = ARMi
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                            Else '(12600, 0)
                                ExemptedLSUpperALimit = 12600
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                                TaxableLSUpperLimit = ARMi - ExemptedLSUpperALimit
                            End If
                        Else
                            If ARMi <= 1050 Then
                                TaxableLSUpperLimit = 0
                                ExemptedLSUpperALimit = ARMi
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                            Else '(1050, 0)
                                ExemptedLSUpperALimit = 1050
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                                TaxableLSUpperLimit = ARMi - ExemptedLSUpperALimit
                            End If
                        End If
                    Case 8  'For Assam, Manipur,Meghalaya and Nagaland
                        If isDataYearly = True Then
                            ' Example: AOP 8, yearly 10000. 9000 is exempt and 1000 taxable.
                            If ARMi <= 9000 Then
                                TaxableLSUpperLimit = 0
                                ExemptedLSUpperALimit = ARMi
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                            Else '(9000, 0)
                                ExemptedLSUpperALimit = 9000
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                                TaxableLSUpperLimit = ARMi - ExemptedLSUpperALimit
                            End If
                        Else
                            If ARMi <= 750 Then
                                TaxableLSUpperLimit = 0
                                ExemptedLSUpperALimit = ARMi
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                            Else '(750, 0)
                                ExemptedLSUpperALimit = 750
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                                TaxableLSUpperLimit = ARMi - ExemptedLSUpperALimit
                            End If
                        End If
                    Case 9  'For Andaman and Nicobar Islands (other than Diglipur and Rangat)and Lakshdweep 
                        If isDataYearly = True Then
                            If ARMi <= 3600 Then
                                TaxableLSUpperLimit = 0
                                ExemptedLSUpperALimit = ARMi
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                            Else '(3600, 0)
                                ExemptedLSUpperALimit = 3600
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                                TaxableLSUpperLimit = ARMi - ExemptedLSUpperALimit
                            End If
                        Else
                            If ARMi <= 300 Then
                                TaxableLSUpperLimit = 0
                                ExemptedLSUpperALimit = ARMi
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                            Else '(300, 0)
                                ExemptedLSUpperALimit = 300
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                                TaxableLSUpperLimit = ARMi - ExemptedLSUpperALimit
                            End If
                        End If
                    Case 10  'For Indian Territory of Jammu and Kashmir
                        If isDataYearly = True Then
                            If ARMi <= 2400 Then
                                TaxableLSUpperLimit = 0
                                ExemptedLSUpperALimit = ARMi
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                            Else '(2400, 0)
                                ExemptedLSUpperALimit = 2400
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                                TaxableLSUpperLimit = ARMi - ExemptedLSUpperALimit
                            End If
                        Else
                            If ARMi <= 200 Then
                                TaxableLSUpperLimit = 0
                                ExemptedLSUpperALimit = ARMi
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                            Else '(200, 0)
                                ExemptedLSUpperALimit = 200
                                If IsNewRegime Then ExemptedLSUpperALimit = 0
                                TaxableLSUpperLimit = ARMi - ExemptedLSUpperALimit
                            End If
                        End If
                    ' Any AOP outside 5 to 10 gets no exemption.
                    Case Else
                        ExemptedLSUpperALimit = 0
                        TaxableLSUpperLimit = ARMi
                End Select
                ' In the under-limit branches above, TaxableLSUpperLimit stays 0 even after the
                ' new regime wipes the exemption. This line puts the whole ARMi back as taxable.
                ' Without it, a new-regime amount under its cap would drop out of both totals.
                If IsNewRegime Then TaxableLSUpperLimit = ARMi
            End If
            Result.ExemptedAllowance = ExemptedLSUpperALimit
            Result.TaxableAllowance = TaxableLSUpperLimit
            Return Result
        End Function

        ''' <summary>
        ''' The exemption is not worked out here but taken from allowanceExempted, from 2020 only.
        ''' Before 2020 both results are 0.
        ''' </summary>
        Public Function CalOtherAllowances(ByVal allowanceReceived As Double, ByVal allowanceExempted As Double, ByVal gCurrentFinyear As Integer, ByVal IsNewRegime As Boolean) As HRAValues
            'Variable Section
            Dim ExemptedUniformAllowance As Decimal = 0
            Dim TaxableUniformAllowance As Decimal = 0
            Dim Result As New HRAValues
            'Initialising Structure
            Result.TaxableAllowance = 0
            Result.ExemptedAllowance = 0
            'check the financial year to check the applicability of code(since start from 2020)
            If gCurrentFinyear >= 2020 Then
                'Uniform Exemption is being computed from QuareTro Rule
                ExemptedUniformAllowance = allowanceExempted
                If IsNewRegime Then ExemptedUniformAllowance = 0
                ' Nothing caps the exemption at the amount received. The caller must pass
                ' allowanceExempted no larger than allowanceReceived, or the taxable figure comes
                ' out negative.
                TaxableUniformAllowance = allowanceReceived - ExemptedUniformAllowance
            End If
            Result.ExemptedAllowance = ExemptedUniformAllowance
            Result.TaxableAllowance = TaxableUniformAllowance
            Return Result
        End Function
    End Class

End Class

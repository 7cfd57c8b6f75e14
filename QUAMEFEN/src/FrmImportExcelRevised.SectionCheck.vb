' Decides whether a section code is accepted for a form code in the current financial year, and
' returns the answer as a Boolean. Option Compare Text makes every string comparison and Select
' Case match below ignore letter case, so "94c" is accepted wherever "94C" is. From 2026 on, the
' answer comes from a database lookup of the numeric code. Earlier years check fixed lists, chosen
' first by year band, then by form code, and for 26Q, 27Q and 27EQ by a narrower year or quarter
' band. The year and quarter come from the shared gCurrentFinyear and gCurrentQuarter values
' rather than from arguments, so those must be set before the call.
Option Compare Text

Imports System.Windows.Forms
Imports System.Math
Imports Telerik.WinControls.UI.Data.PivotGrid
Imports Telerik.WinControls.UI
Imports System.Text.RegularExpressions
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.ClsGNCommonOperation
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class FrmImportExcelRevised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Declaration"


#End Region

#Region "User defined functions"

    ''' <summary>
    ''' Returns True only when SectionCode is in the accepted set for formcode in the band holding
    ''' gCurrentFinyear. Before 2026 the code is compared as passed in, with no trimming, so " 194"
    ''' is rejected for 26Q even though "194" is accepted. In the 2026 branch SectionCode.Trim is
    ''' called, so a Nothing code throws there.
    ''' </summary>
    Private Function CheckSection(ByVal SectionCode As String, formcode As String) As Boolean

        ' Stays False for any form code other than 24Q, 26Q, 27Q and 27EQ, because no inner Case
        ' assigns it in that situation.
        Dim SectionExist As Boolean = False

        ' Bands are tested from the top and the first matching Case wins, so Case Is >= 2026 must
        ' stay ahead of Case Is >= 2013; otherwise 2030 would fall into the fixed lists.
        Select Case gCurrentFinyear
            ' From 2026 on, formcode is ignored entirely and only the table decides.
            Case Is >= 2026

                ' Length is checked after trimming, and the code is cut to its first four
                ' characters after trimming. For example, "39212" is looked up as "3921".
                If SectionCode.Trim.Length > 4 Then
                    SectionCode = SectionCode.Trim.Substring(0, 4)
                End If

                ' Stays 0 when the code is not all digits, so such a code is rejected without any
                ' query.
                Dim IsExist As Integer = 0
                ' The pattern allows surrounding whitespace, which matters because a code of four
                ' characters or fewer is not trimmed: " 194 " passes the length test as "194",
                ' reaches this point untrimmed, and still matches. Any letter rejects the code, so
                ' "94C" or "4BB" is never looked up.
                If Regex.IsMatch(SectionCode, "^\s*[0-9]+\s*$") Then
                    ' Only digit strings reach this concatenation, so the code lands in the SQL as
                    ' a bare number. SELECT TOP 1 1 yields 1 when at least one row has that
                    ' SecCode.
                    IsExist = ClsDLDataManager.GetScalarValue("SELECT TOP 1 1 FROM NewSections2025 WHERE SecCode=" & SectionCode & "")
                End If
                ' Any positive value counts as found; the 0 left by a failed pattern check gives
                ' False.
                If IsExist > 0 Then
                    SectionExist = True
                Else
                    SectionExist = False
                End If

            ' Covers 2013 through 2025, because later years were caught by the branch above; each
            ' form code then picks its own list.
            Case Is >= 2013
                Select Case formcode
                    Case "24Q"
                        ' From 2013, 24Q accepts 92A, 92B and 92C, one code more than the pre-2013
                        ' set.
                        If SectionCode <> "92A" And SectionCode <> "92B" And SectionCode <> "92C" Then
                            SectionExist = False
                        Else
                            SectionExist = True
                        End If
                    Case "26Q"
                        ' Inside this branch, this first test holds only for 2013 with a quarter
                        ' below 3; those periods keep the same 16 codes used before 2013. The
                        ' ElseIf tests below run from the highest year down, and that order is
                        ' needed: placing >= 2017 above >= 2023 would give 2024 the 2017 list.
                        If gCurrentFinyear < 2014 And gCurrentQuarter < 3 Then
                            If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" _
                               And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        ElseIf gCurrentFinyear >= 2023 Then
                            ' 2023 to 2025: the 2020 list plus 9BA and 94T.
                            If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" _
                                And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" And SectionCode <> "4BA" And SectionCode <> "4DA" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "9IA" And SectionCode <> "LBC" And SectionCode <> "4IC" And SectionCode <> "94M" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "4NF" _
                                And SectionCode <> "9FT" And SectionCode <> "BA1" And SectionCode <> "BA2" And SectionCode <> "94K" And SectionCode <> "94O" And SectionCode <> "94Q" And SectionCode <> "4RP" And SectionCode <> "4SP" And SectionCode <> "4BP" And SectionCode <> "4AP" And SectionCode <> "94R" And SectionCode <> "94S" And SectionCode <> "9BA" And SectionCode <> "94B" _
                                And SectionCode <> "4BB" And SectionCode <> "94T" Then

                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        ElseIf gCurrentFinyear >= 2020 Then
                            ' 2020 to 2022: the 2019 list plus 4NF, BA1, BA2, 94K, 94O, 94Q, 4RP,
                            ' 4SP, 4BP, 4AP, 94R and 94S.
                            If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" _
                                And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" And SectionCode <> "4BA" And SectionCode <> "4DA" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "9IA" And SectionCode <> "LBC" And SectionCode <> "4IC" And SectionCode <> "94M" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "4NF" _
                                And SectionCode <> "9FT" And SectionCode <> "BA1" And SectionCode <> "BA2" And SectionCode <> "94K" And SectionCode <> "94O" And SectionCode <> "94Q" And SectionCode <> "4RP" And SectionCode <> "4SP" And SectionCode <> "4BP" And SectionCode <> "4AP" And SectionCode <> "94R" And SectionCode <> "94S" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        ElseIf gCurrentFinyear >= 2019 Then
                            ' 2019: the 2017 list plus 94M, 94N, 4NC and 9FT.
                            If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" _
                                And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" And SectionCode <> "4BA" And SectionCode <> "4DA" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "9IA" And SectionCode <> "LBC" And SectionCode <> "4IC" And SectionCode <> "94M" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "9FT" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        ElseIf gCurrentFinyear >= 2017 Then
                            ' 2017 and 2018: the list below plus 4IC.
                            If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" _
                                And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" And SectionCode <> "4BA" And SectionCode <> "4DA" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "9IA" And SectionCode <> "LBC" And SectionCode <> "4IC" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        Else
                            ' Reached for 2013 with a quarter of 3 or more and for 2014 to 2016.
                            ' It accepts the 16 base codes plus 4BA, 4DA, 2AA, LBB, 9IA and LBC.
                            ' For example, "4IC" is rejected here in 2016 but accepted from 2017.
                            If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" _
                                And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" And SectionCode <> "4BA" And SectionCode <> "4DA" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "9IA" And SectionCode <> "LBC" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        End If
                    ' 27Q uses the same year and quarter split as 26Q, except that it has no
                    ' separate 2017 band.
                    Case "27Q"
                        If gCurrentFinyear < 2014 And gCurrentQuarter < 3 Then
                            ' Early 2013 keeps the eight codes of the pre-2013 27Q list.
                            If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        ElseIf gCurrentFinyear >= 2023 Then
                            ' 2023 to 2025: the 2020 list plus 6DA, 9BA, 94B, 4BB, LC1, LC2, LC3,
                            ' 4BP, 4AP and 94T.
                            If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "6DA" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" And SectionCode <> "4BA" And SectionCode <> "4BA3" And SectionCode <> "2AA" _
                               And SectionCode <> "LBB" And SectionCode <> "LBC" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "4NF" And SectionCode <> "9FT" And SectionCode <> "BA1" And SectionCode <> "BA2" And SectionCode <> "BA3" And SectionCode <> "9BA" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "LC1" _
                               And SectionCode <> "LC2" And SectionCode <> "LC3" And SectionCode <> "4BP" And SectionCode <> "4AP" And SectionCode <> "94T" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        ElseIf gCurrentFinyear >= 2020 Then
                            ' 2020 to 2022: the 2019 list plus 4NF, BA1, BA2 and BA3.
                            If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" And SectionCode <> "4BA" And SectionCode <> "4BA3" And SectionCode <> "2AA" _
                               And SectionCode <> "LBB" And SectionCode <> "LBC" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "4NF" And SectionCode <> "9FT" And SectionCode <> "BA1" And SectionCode <> "BA2" And SectionCode <> "BA3" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        ElseIf gCurrentFinyear >= 2019 Then
                            ' 2019: the list below plus 94N, 4NC and 9FT.
                            If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" And SectionCode <> "4BA" And SectionCode <> "4BA3" And SectionCode <> "2AA" _
                               And SectionCode <> "LBB" And SectionCode <> "LBC" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "9FT" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        Else
                            ' Late 2013 through 2018: the eight base codes plus 4BA, 4BA3, 2AA,
                            ' LBB and LBC. A 2017 or 2018 year lands here because no ElseIf above
                            ' tests for 2017.
                            If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" And SectionCode <> "4BA" And SectionCode <> "4BA3" And SectionCode <> "2AA" _
                               And SectionCode <> "LBB" And SectionCode <> "LBC" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        End If
                    ' 27EQ codes are letters, or letter pairs, compared without regard to case, so
                    ' "a" counts as "A".
                    Case "27EQ"
                        If gCurrentFinyear > 2025 Then
                            If SectionCode <> "A" And SectionCode <> "B" And SectionCode <> "C" And SectionCode <> "D" And SectionCode <> "E" And SectionCode <> "F" And SectionCode <> "G" And SectionCode <> "H" And SectionCode <> "I" And SectionCode <> "J" And SectionCode <> "K" And SectionCode <> "L" And SectionCode <> "M" And SectionCode <> "N" And SectionCode <> "O" And SectionCode <> "P" And SectionCode <> "Q" And SectionCode <> "R" And SectionCode <> "MA" And SectionCode <> "MB" And SectionCode <> "MC" And SectionCode <> "MD" _
    And SectionCode <> "ME" And SectionCode <> "MF" And SectionCode <> "MG" And SectionCode <> "MH" And SectionCode <> "MI" And SectionCode <> "MJ" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        ElseIf gCurrentFinyear > 2015 Then
                            ' Years 2016 to 2025 accept the single letters A to R.
                            If SectionCode <> "A" And SectionCode <> "B" And SectionCode <> "C" And SectionCode <> "D" And SectionCode <> "E" And SectionCode <> "F" And SectionCode <> "G" And SectionCode <> "H" And SectionCode <> "I" And SectionCode <> "J" And SectionCode <> "K" And SectionCode <> "L" And SectionCode <> "M" And SectionCode <> "N" And SectionCode <> "O" And SectionCode <> "P" And SectionCode <> "Q" And SectionCode <> "R" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        Else
                            ' 2013 to 2015 accept A to K only, the same set used before 2013.
                            If SectionCode <> "A" And SectionCode <> "B" And SectionCode <> "C" And SectionCode <> "D" And SectionCode <> "E" And SectionCode <> "F" And SectionCode <> "G" And SectionCode <> "H" And SectionCode <> "I" And SectionCode <> "J" And SectionCode <> "K" Then
                                SectionExist = False
                            Else
                                SectionExist = True
                            End If
                        End If
                End Select
            ' Years before 2013 use the shortest lists for each form code, with no quarter split.
            Case Else
                Select Case formcode
                    Case "24Q"
                        ' Before 2013, 24Q accepts only 92A and 92B; 92C is added from 2013.
                        If SectionCode <> "92A" And SectionCode <> "92B" Then
                            SectionExist = False
                        Else
                            SectionExist = True
                        End If
                    Case "26Q"
                        ' Same 16-code 26Q list as the first quarters of 2013.
                        If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" _
                            And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" Then
                            SectionExist = False
                        Else
                            SectionExist = True
                        End If
                    Case "27Q"
                        ' Same eight-code 27Q list as the first quarters of 2013.
                        If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" Then
                            SectionExist = False
                        Else
                            SectionExist = True
                        End If
                    Case "27EQ"
                        ' Before 2013, 27EQ accepts single letters A to K, as in 2013 to 2015.
                        If SectionCode <> "A" And SectionCode <> "B" And SectionCode <> "C" And SectionCode <> "D" And SectionCode <> "E" And SectionCode <> "F" And SectionCode <> "G" And SectionCode <> "H" And SectionCode <> "I" And SectionCode <> "J" And SectionCode <> "K" Then
                            SectionExist = False
                        Else
                            SectionExist = True
                        End If
                End Select

        End Select

        ' The branches above only assign SectionExist and never return early, so the value
        ' returned is whatever the matching branch set, or the initial False.
        Return SectionExist

    End Function

#End Region


End Class

' Decides whether a section code is accepted for a form code in the financial year held in
' gCurrentFinyear. Option Compare Text makes every = and <> on strings in this file ignore case,
' including the Select Case on formcode. From 2026 on, the answer comes from a lookup in the
' NewSections2025 table. For 2013 to 2025 it comes from hard-coded lists for each form, which grow
' with the year and, for 26Q and 27Q, also depend on gCurrentQuarter. Before 2013 each form has
' one fixed list.
Option Compare Text

Imports TelerikData
Imports DataAccessLayer
Imports QUAMEFEN.enumconstant

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Returns True only when SectionCode is in the set allowed for the current year and, up to
    ''' 2025, for formcode. SectionCode is passed ByVal, so the shortening done for 2026 and later
    ''' never reaches the caller's variable.
    ''' </summary>
    Private Function CheckSection(ByVal SectionCode As String, formcode As String) As Boolean
        ' Stays False for any formcode other than 24Q, 26Q, 27Q or 27EQ, because neither Select
        ' Case has a Case Else.
        Dim Exists As Boolean = False
        ' This test comes first, so the later branches only ever see years below 2026. For
        ' example, 2030 is handled here, while 2025 goes to the 2013 branch.
        If gCurrentFinyear >= 2026 Then
            ' The length is measured before trimming, and the trimmed text is cut to at most four
            ' characters. For example, "194ABC" becomes "194A", and " 194 " (length 5) becomes
            ' "194". A value of four characters or fewer is left as is, spaces included.
            If SectionCode.Length > 4 Then SectionCode = SectionCode.Trim.Substring(0, Math.Min(4, SectionCode.Trim.Length))
            ' Single quotes are doubled so the code stays inside the SQL string literal. "TOP 1 1"
            ' yields 1 when at least one row has this SecCode. formcode is not used here, so every
            ' form accepts the same set of codes from the table.
            Dim SecCount As Integer = ClsDLDataManager.GetScalarValue("SELECT TOP 1 1 FROM NewSections2025 WHERE SecCode='" & SectionCode.Replace("'", "''") & "'")
            ' Any positive scalar counts as found. Any other result leaves the code rejected.
            If SecCount > 0 Then
                Exists = True
            Else
                Exists = False
            End If

        ElseIf gCurrentFinyear >= 2013 Then
            ' Because of Option Compare Text, a form code of "26q" still selects Case "26Q".
            Select Case formcode
                Case "24Q"
                    ' 24Q accepts the same four codes in every year before 2026, with no year or
                    ' quarter split.
                    If SectionCode <> "92A" And SectionCode <> "92B" And SectionCode <> "92C" And SectionCode <> "94P" Then
                        Exists = False
                    Else
                        Exists = True
                    End If
                Case "26Q"
                    If gCurrentFinyear < 2014 And gCurrentQuarter < 3 Then
                        If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" Then
                            Exists = False
                        Else
                            Exists = True
                        End If
                    Else
                        ' The thresholds are tested from highest to lowest, and the first match
                        ' wins. Since 2026 and later never get here, this arm covers 2023 to 2025.
                        If gCurrentFinyear >= 2023 Then
                            ' Same as the 2021 list with 9BA added.
                            If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" And SectionCode <> "4BA" And SectionCode <> "4DA" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "9IA" And SectionCode <> "LBC" And SectionCode <> "4IC" And SectionCode <> "94M" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "9FT" And SectionCode <> "4NF" And SectionCode <> "BA1" And SectionCode <> "BA2" And SectionCode <> "94K" And SectionCode <> "94O" And SectionCode <> "94Q" And SectionCode <> "94R" And SectionCode <> "94S" And SectionCode <> "94T" And SectionCode <> "4SP" And SectionCode <> "4BP" And SectionCode <> "4AP" And SectionCode <> "4RP" And SectionCode <> "9BA" And SectionCode <> "94B" And SectionCode <> "4BB" Then
                                Exists = False
                            Else
                                Exists = True
                            End If
                        ElseIf gCurrentFinyear >= 2021 Then
                            ' Adds 94R, 94S, 94T, 4SP, 4BP, 4AP and 4RP to the 2020 list.
                            If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" And SectionCode <> "4BA" And SectionCode <> "4DA" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "9IA" And SectionCode <> "LBC" And SectionCode <> "4IC" And SectionCode <> "94M" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "9FT" And SectionCode <> "4NF" And SectionCode <> "BA1" And SectionCode <> "BA2" And SectionCode <> "94K" And SectionCode <> "94O" And SectionCode <> "94Q" And SectionCode <> "94R" And SectionCode <> "94S" And SectionCode <> "94T" And SectionCode <> "4SP" And SectionCode <> "4BP" And SectionCode <> "4AP" And SectionCode <> "4RP" Then
                                Exists = False
                            Else
                                Exists = True
                            End If
                        ElseIf gCurrentFinyear >= 2020 Then
                            ' Adds 4NF, BA1, BA2, 94K, 94O and 94Q to the 2019 list.
                            If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" And SectionCode <> "4BA" And SectionCode <> "4DA" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "9IA" And SectionCode <> "LBC" And SectionCode <> "4IC" And SectionCode <> "94M" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "9FT" And SectionCode <> "4NF" And SectionCode <> "BA1" And SectionCode <> "BA2" And SectionCode <> "94K" And SectionCode <> "94O" And SectionCode <> "94Q" Then
                                Exists = False
                            Else
                                Exists = True
                            End If
                        ElseIf gCurrentFinyear >= 2019 Then
                            ' Adds 94M, 94N, 4NC and 9FT to the 2017 list.
                            If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" And SectionCode <> "4BA" And SectionCode <> "4DA" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "9IA" And SectionCode <> "LBC" And SectionCode <> "4IC" And SectionCode <> "94M" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "9FT" Then
                                Exists = False
                            Else
                                Exists = True
                            End If
                        ElseIf gCurrentFinyear >= 2017 Then
                            ' Adds only 4IC to the list used for earlier years.
                            If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" And SectionCode <> "4BA" And SectionCode <> "4DA" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "9IA" And SectionCode <> "LBC" And SectionCode <> "4IC" Then
                                Exists = False
                            Else
                                Exists = True
                            End If
                        Else
                            If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" And SectionCode <> "4BA" And SectionCode <> "4DA" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "9IA" And SectionCode <> "LBC" Then
                                Exists = False
                            Else
                                Exists = True
                            End If
                        End If
                    End If
                Case "27Q"
                    ' Same quarter gate as 26Q: only 2013 quarters 1 and 2 take the short list.
                    If gCurrentFinyear < 2014 And gCurrentQuarter < 3 Then
                        If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" Then
                            Exists = False
                        Else
                            Exists = True
                        End If
                    Else
                        ' With 2026 and later handled earlier, only 2025 reaches this arm.
                        If gCurrentFinyear >= 2025 Then
                            ' Same as the 2023 list with 94T added.
                            If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "6DA" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" And SectionCode <> "4BA" And SectionCode <> "4BA3" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "LBC" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "9FT" And SectionCode <> "94T" And SectionCode <> "4NF" And SectionCode <> "BA1" And SectionCode <> "BA2" And SectionCode <> "BA3" And SectionCode <> "9BA" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "LC1" And SectionCode <> "LC2" And SectionCode <> "LC3" And SectionCode <> "4BP" And SectionCode <> "4AP" Then
                                Exists = False
                            Else
                                Exists = True
                            End If
                        ElseIf gCurrentFinyear >= 2023 Then
                            ' Adds 9BA, 94B, 4BB, LC1, LC2, LC3, 4BP and 4AP to the 2020 list.
                            If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "6DA" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" And SectionCode <> "4BA" And SectionCode <> "4BA3" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "LBC" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "9FT" And SectionCode <> "4NF" And SectionCode <> "BA1" And SectionCode <> "BA2" And SectionCode <> "BA3" And SectionCode <> "9BA" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "LC1" And SectionCode <> "LC2" And SectionCode <> "LC3" And SectionCode <> "4BP" And SectionCode <> "4AP" Then
                                Exists = False
                            Else
                                Exists = True
                            End If
                        ElseIf gCurrentFinyear >= 2020 Then
                            ' Adds 4NF, BA1, BA2 and BA3 to the 2019 list.
                            If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "6DA" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" And SectionCode <> "4BA" And SectionCode <> "4BA3" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "LBC" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "9FT" And SectionCode <> "4NF" And SectionCode <> "BA1" And SectionCode <> "BA2" And SectionCode <> "BA3" Then
                                Exists = False
                            Else
                                Exists = True
                            End If
                        ElseIf gCurrentFinyear >= 2019 Then
                            ' Adds 94N, 4NC and 9FT to the list used for earlier years.
                            If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "6DA" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" And SectionCode <> "4BA" And SectionCode <> "4BA3" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "LBC" And SectionCode <> "94N" And SectionCode <> "4NC" And SectionCode <> "9FT" Then
                                Exists = False
                            Else
                                Exists = True
                            End If
                        Else
                            ' Covers 2013 quarters 3 and 4 through 2018. It holds the eight
                            ' original codes plus 6DA, 4BA, 4BA3, 2AA, LBB and LBC.
                            If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "6DA" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" And SectionCode <> "4BA" And SectionCode <> "4BA3" And SectionCode <> "2AA" And SectionCode <> "LBB" And SectionCode <> "LBC" Then
                                Exists = False
                            Else
                                Exists = True
                            End If
                        End If
                    End If

                ' 27EQ uses only the year, never gCurrentQuarter, and its codes are letters rather
                ' than numbers.
                Case "27EQ"
                    If gCurrentFinyear >= 2025 Then
                        ' Accepts the letters A to R and T, but not S, plus the two-letter codes
                        ' MA to MJ. Case is ignored, so "ma" passes.
                        If SectionCode <> "A" And SectionCode <> "B" And SectionCode <> "C" And SectionCode <> "D" And SectionCode <> "E" And SectionCode <> "F" And SectionCode <> "G" And SectionCode <> "H" And SectionCode <> "I" And SectionCode <> "J" And SectionCode <> "K" And SectionCode <> "L" And SectionCode <> "M" And SectionCode <> "MA" And SectionCode <> "MB" And SectionCode <> "MC" And SectionCode <> "MD" And SectionCode <> "ME" And SectionCode <> "MF" And SectionCode <> "MG" And SectionCode <> "MH" And SectionCode <> "MI" And SectionCode <> "MJ" And SectionCode <> "N" And SectionCode <> "O" And SectionCode <> "P" And SectionCode <> "Q" And SectionCode <> "R" And SectionCode <> "T" And SectionCode <> "MA" And SectionCode <> "MB" And SectionCode <> "MC" And SectionCode <> "MD" And SectionCode <> "ME" And SectionCode <> "MF" And SectionCode <> "MG" And SectionCode <> "MH" And SectionCode <> "MI" And SectionCode <> "MJ" Then
                            Exists = False
                        Else
                            Exists = True
                        End If
                    ElseIf gCurrentFinyear > 2015 Then
                        ' The test is strictly greater than 2015, so this arm covers 2016 to 2024
                        ' and 2015 falls to the A to K list. For example, "S" is rejected in every
                        ' year, and "N" is accepted in 2016 but not in 2015.
                        If SectionCode <> "A" And SectionCode <> "B" And SectionCode <> "C" And SectionCode <> "D" And SectionCode <> "E" And SectionCode <> "F" And SectionCode <> "G" And SectionCode <> "H" And SectionCode <> "I" And SectionCode <> "J" And SectionCode <> "K" And SectionCode <> "L" And SectionCode <> "M" And SectionCode <> "N" And SectionCode <> "O" And SectionCode <> "P" And SectionCode <> "Q" And SectionCode <> "R" And SectionCode <> "T" Then
                            Exists = False
                        Else
                            Exists = True
                        End If
                    Else
                        ' A to K only, for 2013 to 2015.
                        If SectionCode <> "A" And SectionCode <> "B" And SectionCode <> "C" And SectionCode <> "D" And SectionCode <> "E" And SectionCode <> "F" And SectionCode <> "G" And SectionCode <> "H" And SectionCode <> "I" And SectionCode <> "J" And SectionCode <> "K" Then
                            Exists = False
                        Else
                            Exists = True
                        End If
                    End If
            End Select
        Else
            ' Before 2013, each form has one list that does not change with year or quarter. These
            ' lists match the earliest lists of the 2013 branch.
            Select Case formcode
                Case "24Q"
                    ' Exact match only: outside the 2026 branch nothing trims the code, so " 92A"
                    ' with a leading space is rejected.
                    If SectionCode <> "92A" And SectionCode <> "92B" And SectionCode <> "92C" And SectionCode <> "94P" Then
                        Exists = False
                    Else
                        Exists = True
                    End If
                Case "26Q"
                    ' The same 16 codes as the 26Q list for 2013 quarters 1 and 2.
                    If SectionCode <> "193" And SectionCode <> "194" And SectionCode <> "94A" And SectionCode <> "94B" And SectionCode <> "4BB" And SectionCode <> "94C" And SectionCode <> "94D" And SectionCode <> "94E" And SectionCode <> "4EE" And SectionCode <> "94F" And SectionCode <> "94G" And SectionCode <> "94H" And SectionCode <> "94I" And SectionCode <> "94J" And SectionCode <> "94LA" And SectionCode <> "94IA" Then
                        Exists = False
                    Else
                        Exists = True
                    End If
                Case "27Q"
                    If SectionCode <> "94E" And SectionCode <> "195" And SectionCode <> "96B" And SectionCode <> "96C" And SectionCode <> "96D" And SectionCode <> "4LC" And SectionCode <> "4LB" And SectionCode <> "4LD" Then
                        Exists = False
                    Else
                        Exists = True
                    End If
                Case "27EQ"
                    ' A to K, as for 27EQ in 2013 to 2015.
                    If SectionCode <> "A" And SectionCode <> "B" And SectionCode <> "C" And SectionCode <> "D" And SectionCode <> "E" And SectionCode <> "F" And SectionCode <> "G" And SectionCode <> "H" And SectionCode <> "I" And SectionCode <> "J" And SectionCode <> "K" Then
                        Exists = False
                    Else
                        Exists = True
                    End If
            End Select
        End If
        ' In the list branches a Nothing SectionCode compares as an empty string, matches no code
        ' and returns False. In the 2026 branch, .Length is read before any check.
        Return Exists
    End Function

End Class

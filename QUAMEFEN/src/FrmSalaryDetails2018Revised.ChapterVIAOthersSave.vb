' Turns the amounts typed into the rows of DgvChapterVIAOthers into limited deduction figures and
' one rounded total, all inside a single click handler of the partial form class. Each row goes
' through a fixed order: error-text checks on three named columns, a filter on allowed
' descriptions when regime115BAC is set, a fill pass that sets cells 6 and 7 from cell 5, a pass
' that caps cell 6, a pass that caps cell 7, and a last step that keeps cell 7 at or under cell 6
' and cell 6 at or under cell 5. Every pass reads the year value gCurrentFinyear to pick the limit
' for the row's description. The handler reads ObjSalaryRevised.regime115BAC, gCurrentFinyear and
' roundoffsalflag but never assigns any of them. Option Compare Text, declared here, makes every
' string comparison in this file ignore case, the regime checks included.
Option Compare Text
Imports System.Runtime.InteropServices.Marshal
Imports System.Xml.XPath
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Themes
Imports DataAccessLayer
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls
Imports Telerik.WinControls.Keyboard
Imports Telerik.WinControls.Layouts
Imports Telerik.WinControls.Enumerations
Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Checks each row of the other-deductions grid, then fills and caps cells 6 and 7 from cell 5
    ''' by section and financial year. After that it hides the panel and writes the total of the
    ''' deductible column to TxtFld9II. Any failed check exits early. The panel then stays open and
    ''' TxtFld9II is unchanged, but rows already processed keep the values written to them.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim i As Integer
        ' With no rows the body never runs, so the handler goes straight to the panel and the
        ' total, and TxtFld9II receives "0" from rounding a total of 0.
        For i = 0 To DgvChapterVIAOthers.Rows.Count - 1
            ' The error checks run row by row, just before that row is rewritten. An error in a
            ' later row stops the loop after earlier rows were already changed.
            If DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
                ' The same text is shown for all three columns, so the message does not say which
                ' cell is at fault; the cell's own ErrorText is the only per-column detail.
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' The checks go gross, qualifying, deductible. A nonempty ErrorText in any of them
            ' stops the click, so the rows after this one are neither checked nor rewritten, and
            ' no total is computed.
            If DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            If DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
                ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' Rows with no section description, or nothing in cell 5, are skipped rather than
            ' capped. Any value already in their deductible column still counts in the total
            ' below.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) = True Then Continue For
            ' Only DBNull counts as empty here. A cell 5 holding text that is not a number passes
            ' this check and later reaches Val, which reads its leading digits, or CDbl, which
            ' throws.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = True Then Continue For
            ' The regime restriction applies only when regime115BAC is set and the year is 2020 or
            ' later. Earlier years accept every section.
            If ObjSalaryRevised.regime115BAC = True And gCurrentFinyear >= 2020 Then
                ' From 2023 only these three descriptions pass; from 2020 to 2022 only the first
                ' one does. Any other description stops the whole click, so nothing is totaled.
                If gCurrentFinyear >= 2023 And CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" And CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Deduction under section 80CCH (Agnipath Scheme)" And CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)" Then
                    ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' Raises the Click of BtnOpenSectionOthers before leaving.
                    BtnOpenSectionOthers.PerformClick()
                    Exit Sub
                ElseIf gCurrentFinyear < 2023 And CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" Then
                    ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    ' This branch shows the same message and raises the same Click of
                    ' BtnOpenSectionOthers as the one above. Only the list of accepted
                    ' descriptions differs.
                    BtnOpenSectionOthers.PerformClick()
                    Exit Sub
                End If
            End If
            ' Option Compare Text makes these description matches case-insensitive, but every
            ' other character must match exactly. A description that matches no case falls to Case
            ' Else: cells 6 and 7 are filled from cell 5 and bounded only by cell 5.
            Select Case CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value)
                ' From 2019 the 150000 limit applies to both cells. A cell 5 of exactly 150000 is
                ' not greater than the limit, so it takes the Else branch and still ends at 150000
                ' in both cells.
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            ' Cell 5 at 200000 with empty cells 6 and 7 gives 150000 in both. A
                            ' number already typed in either cell stays as it is until the capping
                            ' passes below lower it.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 150000 Then
                                ' A cell holding 0 is not DBNull, so it keeps 0 here. The final
                                ' comparison with cell 5 can only lower a value, never raise it,
                                ' so that row adds 0 to the total.
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                            Else
                                ' For 80EEA and 80EEB at or under 150000, cells 6 and 7 are
                                ' overwritten with cell 5 even when they already hold values. Most
                                ' other sections fill only empty cells.
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            ' Before 2019 this section is not accepted. All three amount cells are
                            ' zeroed, so the row adds nothing to the total while its description
                            ' stays.
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                ' 80EEB is a separate copy of the 80EEA rule, with the same 150000 limit and the
                ' same 2019 start, and it is repeated in each of the three passes.
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 150000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                ' The cutoff for 80GGC is 2018, one year earlier than for 80EEA and 80EEB. Before
                ' it, the row is zeroed in the same way as theirs.
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' 80GGC has no cap: cells 6 and 7 always mirror cell 5 and replace any
                            ' typed value. Val reads only a leading number, so text without one
                            ' yields 0.
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                ' Both branches end with the numeric value of cell 5, because Val
                                ' already returns 0 when the first branch is taken. A cell 5 text
                                ' such as "1200abc" gives 1200.
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                ' 80GGA uses the same mirroring of cell 5 as 80GGC, but from 2012. Any earlier
                ' year zeroes all three amount cells.
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                Case "Deduction under section 80EE"
                    ' 80EE uses the same 100000 cap in every year.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                    Else
                        ' Only blank cells take the amount. Unlike Val, CDbl
                        ' throws on text that is not a number.
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                    End If
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                ' This branch assigns cell 5's Value as it stands, without the Val
                                ' or CDbl used for 80EEA and 80EE. The later comparisons convert
                                ' it again with CDbl each time they read it.
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        ' The range includes both 2015 and 2017; years from 2018 on are caught by
                        ' the case above.
                        Case 2015 To 2017
                            ' Example: in 2016, cell 5 at 90000 with empty cells gives 80000 in
                            ' both. In 2019 the same row gives 90000, which is under the 100000
                            ' limit.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 80000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 80000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 80000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        ' For 80DDB before 2015 no cap applies. Cell 6 is filled from cell 5 just
                        ' after this Select, and only the final limit of cell 5 bounds it.
                        Case 2012 To 2014  ' For AY 2012-13,2013-14,2014-15
                        Case Else
                    End Select
                Case "Deduction under section 80CCG"
                    ' The test is strictly greater than 50000, so cell 5 at exactly 50000 takes
                    ' the Else branch and gives 25000 by halving. That matches the fixed 25000
                    ' given to any larger amount, so the result does not jump at the boundary.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 50000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 25000
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 25000
                    Else
                        ' Under the cap, empty cells get half of cell 5; above it they get the
                        ' full 25000. Cell 5 at 20000 gives 10000, while cell 5 at 60000 gives
                        ' 25000.
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) / 2
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) / 2
                    End If
                ' 80CCF has one 20000 limit with no year split. Cell 5 at 15000 fills empty cells
                ' with 15000, while 35000 fills them with 20000.
                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 20000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 20000
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 20000
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                    End If
                ' Example: cell 5 at 50000 fills empty cells with 40000 in 2014 but with 50000 in
                ' 2015, when the 60000 band starts.
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        Case 2015 To 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 60000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        ' Years before 2015 use the 40000 cap.
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 40000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 40000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 40000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select
                ' 80DD moves from 100000 to 125000 in 2015. Cell 5 at 110000 fills empty cells
                ' with 100000 in 2014 and with 110000 in 2015.
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 125000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        ' Years before 2015 use the 100000 cap.
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select
                ' 80GG moves from 24000 to 60000 in 2016, a year later than 80DD and 80U. Cell 5
                ' at 30000 gives 24000 in 2015 and 30000 in 2016.
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 60000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        ' Years before 2016 use the 24000 cap.
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 24000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 24000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 24000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select
                ' The description must match including the parentheses, apart from letter case.
                ' There is one 50000 limit for every year: cell 5 at 70000 fills empty cells with
                ' 50000.
                Case "Deduction under section 80CCD(1B)"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 50000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                    End If
                ' 80U uses the same bands as 80DD: 125000 from 2015 and 100000 for earlier years.
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 125000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        ' Years before 2015 use the 100000 cap.
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select
                Case Else
                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            End Select

            ' This catches sections whose branch left cell 6 empty, such as 80DDB before 2015 or
            ' 80TTB. Without it, the CDbl calls in the next pass would receive DBNull and throw.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) = True Then Exit Sub

            ' The first pass only fills cells 6 and 7 when they are empty, so a typed value is not
            ' capped there. This pass caps cell 6 whatever its origin. Example: 80D in 2016, cell
            ' 5 at 75000, 70000 typed in cell 6 and cell 7 empty. The first pass leaves cell 6
            ' alone and sets cell 7 to 60000; this pass lowers cell 6 to 60000.
            Select Case CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value)
                ' Only cell 6 is touched in this pass. Cell 7 keeps whatever the fill pass or the
                ' user left there until the third pass reads it.
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            ' Cell 6 is no longer DBNull at this point, filled above or typed, so
                            ' CDbl has a value to convert. A typed 160000 drops to 150000, while
                            ' 140000 stays.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                ' 80TTB appears only in the second and third passes. Its cell 6 comes from cell 5
                ' through the fill above, and the 50000 cap applies from 2018. Before 2018 only
                ' the final limit of cell 5 bounds it.
                Case "Deduction under section 80TTB"
                    Select Case gCurrentFinyear
                        ' Example: 80TTB in 2019 with cell 5 at 70000 and empty cells 6 and 7. The
                        ' Case Else of the fill pass copies 70000 into both, this pass lowers cell
                        ' 6 to 50000, and the third pass lowers cell 7 to 50000.
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 50000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                            End If
                        Case Else
                    End Select
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' 80GGC and 80GGA mirror cell 5 into cell 6 again in this pass. A
                            ' value typed into cell 6 never survives for these sections.
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                ' The cell 6 limit for 80EE is 100000 in every year, the same as in the fill pass.
                Case "Deduction under section 80EE"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                    End If
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                            End If
                        ' Example: in 2016, a cell 6 typed as 85000 was left alone by the fill
                        ' pass and drops to 80000 here.
                        Case 2015 To 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 80000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 80000
                            End If
                        Case 2012 To 2014  ' For AY 2012-13,2013-14,2014-15
                        Case Else
                    End Select
                ' Only the 25000 ceiling applies here, not the halving. Cell 5 at 20000 with 18000
                ' typed in cell 6 keeps 18000, while an empty cell 7 on the same row got 10000 in
                ' the fill pass.
                Case "Deduction under section 80CCG"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 25000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 25000
                    End If
                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 20000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 20000
                    End If
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                            End If
                        Case 2015 To 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 40000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 40000
                            End If
                    End Select
                Case "Deduction under section 80DD" 'for AY 2015-16
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            ' Example: in 2016, a cell 6 of 130000 drops to 125000. A cell 6 of
                            ' 120000 stays here and is later compared only with cell 5.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                            End If
                    End Select
                Case "Deduction under section 80GG" 'for AY 2016-17
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 24000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 24000
                            End If
                    End Select
                ' A typed cell 6 of 55000 becomes 50000, whatever the year.
                Case "Deduction under section 80CCD(1B)"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 50000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                    End If
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                            End If
                    End Select
                ' Descriptions with no case here, including every one that reached the Case Else
                ' of the fill pass, get no limit on cell 6 apart from the final comparison with
                ' cell 5.
                Case Else

            End Select
            ' When cell 7 is still empty it takes the already capped cell 6, so it starts from the
            ' limited value.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value


            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) = True Then Continue For
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value

            ' This third pass caps cell 7 with the same per-section, per-year limits, because cell
            ' 7 may still hold a value the user typed. The three passes carry separate copies of
            ' each limit. Changing a limit in only one pass leaves the other cells on the old
            ' limit.
            Select Case CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value)
                ' 80EEA and 80EEB repeat the zeroing for years before 2019 here as well. Such a
                ' row ends with 0 in all three amount cells, whatever the earlier passes left.
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                Case "Deduction under section 80EEB"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 150000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                Case "Deduction under section 80TTB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 50000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                            End If
                        Case Else
                    End Select
                ' For 80GGC and 80GGA, cell 7 is set from cell 5 directly, not from cell 6. With a
                ' numeric cell 5, these rows end with cells 6 and 7 both equal to cell 5.
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                Case "Deduction under section 80GGA"
                    Select Case gCurrentFinyear
                        Case Is >= 2012
                            If Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value) = 0 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                Case "Deduction under section 80EE"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                    End If
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            ' As in the first pass, 80DDB before 2015 gets no cap on cell 7.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                        Case 2015 To 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 80000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 80000
                        ' This Select has no Case Else, but years before 2012 match no case
                        ' either. Those years get no limit on cell 7, the same as 2012 to 2014.
                        Case 2012 To 2014  ' For AY 2012-13,2013-14,2014-15
                    End Select
                ' If cell 7 started empty, the fill pass gave it half of cell 5. This pass applies
                ' only the 25000 ceiling, and the comparison with cell 6 below can lower it
                ' further.
                Case "Deduction under section 80CCG"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 25000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 25000
                    End If
                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 20000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 20000
                    End If
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                        Case 2015 To 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 40000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 40000
                            End If
                    End Select
                Case "Deduction under section 80DD" 'for AY 2015-16 
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                    End Select
                Case "Deduction under section 80GG" 'for AY 2016-17
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 60000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 24000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 24000
                            End If
                    End Select
                Case "Deduction under section 80CCD(1B)"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 50000 Then
                        DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                    End If
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 125000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            End If
                    End Select
                ' Descriptions with no case keep cell 7 as it is here. Only the comparison with
                ' cell 6 below can lower it.
                Case Else
            End Select

            ' Rows that were zeroed or left untouched still get both cells filled before the
            ' comparisons below, since CDbl on DBNull throws.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) = True Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value
            ' This is the last rule for every processed row: neither cell 6 nor cell 7 may exceed
            ' cell 5, whatever cap applied above. Example: 80U in 2016, cell 5 at 90000 and 110000
            ' typed in cell 6. The value passes the 125000 cap and then drops to 90000 here.
            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) Then
                DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            End If
            ' Cell 7 is compared with cell 6, which has just been bounded by cell 5, so after
            ' these two steps cell 7 is at most cell 6 and cell 6 at most cell 5. Example for a
            ' section with no cap: cell 5 at 40000, cell 6 at 45000 and cell 7 at 42000 end as
            ' 40000 and 40000.
            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then
                DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value
            End If
        Next
        ' Called once per click with the argument 1, after every row has passed its checks. The
        ' panel is hidden only once this call returns.
        ShowMsg80CCD1_ShowHide80TTA_B(1)
        ' Reached only when every row has passed its checks.
        PnlChapterVIAOthers.Visible = False
        ' The total starts from 0 and is rebuilt from the grid on every click, so no earlier value
        ' of TxtFld9II is carried into it.
        Dim total As Double = 0
        ' This loop has its own index k and reads the column by name, while the passes above wrote
        ' cells by the index 7. Moving columns changes which cell is capped but not which one is
        ' summed.
        For k As Integer = 0 To DgvChapterVIAOthers.Rows.Count - 1
            ' This sums the column named ColumnDeductibleAmtOther over every row, including rows
            ' skipped in the loop above. DBNull counts as 0.
            total = total + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(k).Cells("ColumnDeductibleAmtOther").Value) = True, 0, DgvChapterVIAOthers.Rows(k).Cells("ColumnDeductibleAmtOther").Value))
        Next
        ' Math.Round sends halves to the nearest even digit: 12344.5 becomes 12344 and 12345.5
        ' becomes 12346. Without the flag the total keeps two decimals.
        If roundoffsalflag = True Then
            TxtFld9II.Text = CStr(Math.Round(total, 0))
        Else
            ' CStr writes only the digits needed, with the current culture's decimal separator. A
            ' total of 1500.504 becomes "1500.5", and 1500 becomes "1500", not "1500.00".
            TxtFld9II.Text = CStr(Math.Round(total, 2))
        End If
    End Sub

End Class

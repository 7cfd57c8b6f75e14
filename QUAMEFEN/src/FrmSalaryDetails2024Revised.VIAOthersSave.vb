' Validates and normalizes the rows of the DgvChapterVIAOthers grid when Button11 is clicked, then
' writes the total of its ColumnDeductibleAmtOther column into TxtFld9II. Each row is checked for
' cell error text and, under regime115BAC, for an allowed section text; either failure shows a
' message and stops the handler with the panel still open. Surviving rows go through three passes
' keyed on the section text in cell 3 and on gCurrentFinyear: fill cells 6 and 7 from cell 5, cap
' cell 6, cap cell 7, then a final clamp keeps cell 7 ≤ cell 6 ≤ cell 5. The passes must run in
' this order because each later step reads what the earlier one wrote. Option Compare Text makes
' every string comparison here, including the Select Case on section text, ignore case.
Option Compare Text
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports DataAccessLayer.DataAccess
Imports System.Data.SqlClient
Imports Telerik.WinControls.Export
Imports System.Runtime.InteropServices
Imports Telerik.WinControls.UI.Localization
Imports GenerateSelectionQuary
Imports CrystalDecisions.CrystalReports.Engine
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports CrystalDecisions.ReportSource
Imports System.Math
Imports Telerik.WinControls.Themes
Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Rows are handled one at a time, so an early Exit Sub leaves the rows before the failing one
    ''' already filled and capped, while later rows, the panel's visibility and TxtFld9II stay
    ''' unchanged. Cells 3, 5, 6 and 7 are read by position, so reordering the grid's columns
    ''' changes which values are read and written.
    ''' </summary>
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        Dim sum As Double

        ' Upper bound of the row loop; an empty grid gives -1, the loop body never runs, and the
        ' total written afterwards is 0.
        Dim chok = DgvChapterVIAOthers.Rows.Count - 1
        For i As Integer = 0 To chok
            ' Non-empty ErrorText on any of the three named amount cells of any row blocks the
            ' whole save. The same message is shown for all three, so the user must find the
            ' flagged cell in the grid.
            If DgvChapterVIAOthers.Rows(i).Cells("ColumnGrossAmtOther").ErrorText <> "" Then
                Call ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            ElseIf DgvChapterVIAOthers.Rows(i).Cells("ColumnQualifyingAmtOther").ErrorText <> "" Then
                Call ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            ElseIf DgvChapterVIAOthers.Rows(i).Cells("ColumnDeductibleAmtOther").ErrorText <> "" Then
                Call ShowMessage("Please Rectify the errors in Grid", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            ' Rows with no section text in cell 3 or no amount in cell 5 skip every pass below and
            ' keep whatever cells 6 and 7 hold, yet they still count in the total through their
            ' ColumnDeductibleAmtOther value. Skipping here also keeps the CDbl calls on cell 5
            ' away from DBNull, which CDbl cannot convert.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) Then Continue For
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(5).Value) Then Continue For

            ' Under regime115BAC, from gCurrentFinyear 2020 onward, only a short list of section
            ' texts is accepted. The test is on exact text, ignoring case only, so a row whose
            ' text differs by a space is rejected. Before 2020 no restriction applies.
            If ObjSalaryRevised.regime115BAC = True Then
                If gCurrentFinyear >= 2020 Then
                    If gCurrentFinyear >= 2023 Then
                        ' From 2023 three texts pass: the 80CCD(2) line and both Agnipath 80CCH
                        ' texts. Example: a row reading Deduction under section 80D in 2023 fails
                        ' all three inequalities and triggers the message.
                        If CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" And CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Deduction under section 80CCH (Agnipath Scheme)" And CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)" Then
                            Call ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            ' Raises BtnOpenSectionOthers' Click handler before leaving; no cell
                            ' of this row has been changed yet, and the row keeps its rejected
                            ' section text.
                            BtnOpenSectionOthers.PerformClick()
                            Exit Sub
                        End If
                    Else
                        ' For 2020 to 2022 only the 80CCD(2) text passes, so an Agnipath 80CCH row
                        ' is rejected in those years even though it is accepted from 2023.
                        If CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value) <> "Any other including 80CCD(2) [Employer's cont. to NPS]" Then
                            Call ShowMessage("Only deductions u/s 80CCD(2)/80CCH(2) and 80JJAA are allowed. Other deductions(from section 80C to section 80U) not to be considered", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                            BtnOpenSectionOthers.PerformClick()
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' The first pass fills cells 6 and 7 only where they are DBNull, using the cap when
            ' cell 5 exceeds it. Values the user typed survive this pass and are capped in the
            ' next two. 80EEA, 80EEB, 80GGC and 80GGA differ: they overwrite cells 6 and 7
            ' with cell 5 whenever cell 5 is within the cap.
            Select Case CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value)
                ' For 80EEA from 2019: cell 5 = 200,000 fills empty cells 6 and 7 with 150,000,
                ' while cell 5 = 120,000 sets both to 120,000 even over a typed 90,000, because
                ' this branch writes without an IsDBNull test.
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 150000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                            Else
                                ' Val parses the value's text into a Double and gives 0 for
                                ' non-numeric text instead of failing as CDbl does, so these cells
                                ' receive a Double rather than the cell 5 object itself.
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            ' Before 2019 cell 5 itself is zeroed too, so the final clamp and the
                            ' total give 0 for this row whatever was entered; the later passes
                            ' zero it again.
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                ' 80EEB repeats the 80EEA rules exactly: a 150,000 cap from 2019 and a zeroed row
                ' before that.
                Case "Deduction under section 80EEB"
                    'interest on electric vehicle loan
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 150000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                            Else
                                DgvChapterVIAOthers.Rows(i).Cells(6).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                                DgvChapterVIAOthers.Rows(i).Cells(7).Value = Val(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                            End If
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select

                ' 80GGC and 80GGA have no cap: both cells always take Val of cell 5, and the zero
                ' branch gives the same result as the other. The second and third passes set cells
                ' 6 and 7 from cell 5 again, so a value typed for these sections does not survive.
                Case "Deduction under section 80GGC"
                    'donation  to political parties
                    Select Case gCurrentFinyear
                        Case Is >= 2018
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
                ' 80GGA differs from 80GGC only in its start year, 2012 instead of 2018.
                Case "Deduction under section 80GGA"
                    'donation for scientific research / rural development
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
                ' 80EE has no year test, so the 100,000 cap applies for every gCurrentFinyear. In
                ' its under-cap copy the value goes through CDbl, so the cells get a Double rather
                ' than the raw cell 5 object.
                Case "Deduction under section 80EE"
                    'interest on home loan
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value)
                    End If
                ' 80DDB caps at 100,000 from 2018 and 80,000 for 2015 to 2017. For earlier years
                ' the empty Case Else leaves cells 6 and 7 alone, so the fills after this Select
                ' copy cell 5 through uncapped, limited only by the final clamp.
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 80000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 80000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 80000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        Case Else

                    End Select
                Case "Deduction under section 80CCG"
                    ' The test is on cell 5, at twice the cap. Cell 5 = 20,000 gives 10,000 in
                    ' each empty cell, while 60,000 gives 25,000.
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 50000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 25000
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 25000
                    Else
                        'deduction is 50% of investment in RGESS
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) / 2
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) / 2
                    End If
                ' 80CCF has a 20,000 cap for every year: cell 5 = 35,000 fills empty cells with
                ' 20,000, and cell 5 = 12,000 fills them with 12,000.
                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 20000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 20000
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 20000
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                    End If
                ' 80D uses three tiers: 100,000 from 2018, 60,000 for 2015 to 2017, and 40,000 in
                ' the Case Else, which is reached by years before 2015.
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 60000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If

                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 40000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 40000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 40000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select

                ' 80DD tests the older range first: below 2015 the cap is 100,000, and from 2015
                ' it is 125,000. The later passes apply the same tiers with the branches in the
                ' opposite order.
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is < 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 125000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select
                ' 80GG: 60,000 from 2016 and 24,000 before. Cell 5 = 30,000 in 2015 fills empty
                ' cells with 24,000; the same input in 2016 fills them with 30,000.
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 60000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 24000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 24000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 24000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select

                ' 80CCD(1B) has a flat 50,000 cap with no year test.
                Case "Deduction under section 80CCD(1B)"
                    'additional pension fund NPS
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 50000 Then
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                    Else
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                        If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                    End If
                ' 80U: 125,000 from 2015, 100,000 before.
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 125000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) > 100000 Then
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                            Else
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                                If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                            End If
                    End Select
                ' Every other text, including 80TTB, which this pass does not list, fills empty
                ' cells 6 and 7 with cell 5 uncapped. 80TTB is limited only by the two later
                ' passes.
                Case Else
                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
                    If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            End Select

            ' Catches rows whose section branch left cell 6 empty, such as 80DDB before 2015.
            ' After this cell 6 is no longer DBNull, so the CDbl calls in the next pass can
            ' convert it.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value

            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) Then Exit Sub
            ' The second pass caps cell 6 to each section's limit for the year, which also catches
            ' values the user typed that the fill pass kept. Unlisted sections have no Case Else
            ' and reach the final clamp unchanged.
            Select Case CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value)
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            ' Example: a typed cell 6 of 180,000 for 80EEA in 2021 drops to
                            ' 150,000 here. When cell 5 was within the cap the fill pass had
                            ' already overwritten cell 6, so this cap acts only when cell 5
                            ' exceeds 150,000.
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 150000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                Case "Deduction under section 80EEB"
                    'interest on electric vehicle loan
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 150000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 150000
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                ' 80TTB is first limited here, to 50,000 from 2018; earlier years keep cell 6 as
                ' it is.
                Case "Deduction under section 80TTB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 50000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                        Case Else

                    End Select
                ' Cell 6 is forced to Val of cell 5 again for 80GGC and 80GGA; this pass changes
                ' cell 7 only in the zeroing branches.
                Case "Deduction under section 80GGC"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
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
                    'donation for scientific research / rural development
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
                Case "Deduction under section 80EE"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000

                ' The empty Case Else for years before 2015 leaves cell 6 uncapped, the same as in
                ' the fill pass.
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 80000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 80000
                        Case Else

                    End Select
                ' The cap is 25,000 and the halving is not applied again, so a typed value above
                ' half of cell 5, such as 18,000 against cell 5 = 20,000, stays 18,000.
                Case "Deduction under section 80CCG"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 25000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 25000

                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 20000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 20000

                ' The same three 80D tiers as the fill pass, now applied to whatever cell 6 holds.
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 60000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 40000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 40000
                    End Select
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 125000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                    End Select
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 60000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 60000
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 24000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 24000
                    End Select
                Case "Deduction under section 80CCD(1B)"
                    'additional pension fund NPS
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 50000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 50000
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 125000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 125000
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = 100000
                    End Select
            End Select

            ' An empty cell 7 takes the already capped cell 6, so it cannot start above cell 6's
            ' limit.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value

            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(3).Value) Then Continue For
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value
            ' The third pass repeats the section and year tiers against cell 7. A typed cell 7 of
            ' 70,000 for 80CCD(1B) with cell 5 = 40,000 survived the fill pass and becomes 50,000
            ' here.
            Select Case CStr(DgvChapterVIAOthers.Rows(i).Cells(3).Value)
                Case "Deduction under section 80EEA"
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 150000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                Case "Deduction under section 80EEB"
                    'interest on electric vehicle loan
                    Select Case gCurrentFinyear
                        Case Is >= 2019
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 150000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 150000
                        Case Else
                            DgvChapterVIAOthers.Rows(i).Cells(5).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(6).Value = 0
                            DgvChapterVIAOthers.Rows(i).Cells(7).Value = 0
                    End Select
                Case "Deduction under section 80TTB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 50000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                        Case Else

                    End Select
                ' Cell 7 is set from Val of cell 5 once more, so the three passes together leave
                ' cells 6 and 7 equal to cell 5 for 80GGC and 80GGA.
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
                    'donation for scientific research / rural development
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
                ' 80EE again applies its 100,000 limit regardless of year.
                Case "Deduction under section 80EE"
                    'interest on home loan
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                Case "Deduction under section 80DDB"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 80000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 80000
                        Case Else

                    End Select
                Case "Deduction under section 80CCG"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 25000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 25000
                Case "Deduction under section 80CCF"
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 20000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 20000
                Case "Deduction under section 80D"
                    Select Case gCurrentFinyear
                        Case Is >= 2018
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                        Case 2015, 2016, 2017
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 60000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 40000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 40000
                    End Select
                Case "Deduction under section 80DD"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 125000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                    End Select
                Case "Deduction under section 80GG"
                    Select Case gCurrentFinyear
                        Case Is >= 2016
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 60000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 60000

                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 24000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 24000

                    End Select
                Case "Deduction under section 80CCD(1B)"
                    'additional pension fund NPS
                    If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 50000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 50000
                Case "Deduction under section 80U"
                    Select Case gCurrentFinyear
                        Case Is >= 2015
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 125000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 125000
                        Case Else
                            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > 100000 Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = 100000
                    End Select
            End Select

            ' Final clamp for every row, listed section or not. The empty-cell fills are repeated,
            ' then cell 6 is limited to cell 5 and cell 7 to the clamped cell 6, in that order, so
            ' cell 7 ≤ cell 6 ≤ cell 5 holds afterwards.
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            If IsDBNull(DgvChapterVIAOthers.Rows(i).Cells(7).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value
            ' Example: for an unlisted section with cell 5 = 30,000, typed cell 6 = 45,000 and
            ' cell 7 = 40,000, cell 6 becomes 30,000 here and cell 7 then becomes 30,000. Swapping
            ' these two lines would compare cell 7 with the unclamped 45,000 and leave it at
            ' 40,000.
            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) > CDbl(DgvChapterVIAOthers.Rows(i).Cells(5).Value) Then DgvChapterVIAOthers.Rows(i).Cells(6).Value = DgvChapterVIAOthers.Rows(i).Cells(5).Value
            If CDbl(DgvChapterVIAOthers.Rows(i).Cells(7).Value) > CDbl(DgvChapterVIAOthers.Rows(i).Cells(6).Value) Then DgvChapterVIAOthers.Rows(i).Cells(7).Value = DgvChapterVIAOthers.Rows(i).Cells(6).Value

        Next

        ' Runs only after every row got through the checks above; nothing after the loop happens
        ' on a rejected save.
        ShowMsg80CCD1_ShowHide80TTA_B(1)
        ' On any early exit above, PnlChapterVIAOthers stays visible so the grid can be corrected.
        PnlChapterVIAOthers.Visible = False
        ' The total runs over every row again, including rows the loop skipped for missing section
        ' text or cell 5.
        sum = 0
        For index = 0 To DgvChapterVIAOthers.Rows.Count - 1
            sum = sum + Convert.ToDouble(IIf(IsDBNull(DgvChapterVIAOthers.Rows(index).Cells("ColumnDeductibleAmtOther").Value), 0, DgvChapterVIAOthers.Rows(index).Cells("ColumnDeductibleAmtOther").Value))
        Next
        ' roundoffsalflag chooses whole-unit or two-decimal rounding. Math.Round with no mode
        ' rounds halves to even, so 12,344.5 shows as 12344 and 12,345.5 as 12346.
        If roundoffsalflag = True Then
            ' The rounded Double is turned into text by VB's implicit conversion, which uses the
            ' current culture's number format.
            TxtFld9II.Text = Math.Round(sum, 0)
        Else
            TxtFld9II.Text = Math.Round(sum, 2)
        End If
    End Sub

End Class

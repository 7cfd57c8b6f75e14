' Shared helpers for forms: ShowHelp fills a one-column grid with step-by-step instructions chosen
' by a short code, and HideHelp empties and hides that grid again. ChangeBackGroundImage and
' ChangeLabelStyle walk a control tree recursively to restyle Telerik buttons and numbered
' captions. GetFilterRecord only builds SQL text listing challan ids for the current organisation,
' form, year and quarter; running it is left to the caller. Option Compare Text makes every string
' = and Select Case in this file case-insensitive, so button captions and help codes match in any
' letter case.
Option Compare Text
Imports System.Text.RegularExpressions
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Module GlobalRevisedFunction
    ''' <summary>
    ''' Rebuilds the grid for help codes C1 to C6: clears the rows, sets a fixed row count, writes
    ''' one line per row into column 0 with headings bold and steps indented, then shows the grid
    ''' and sizes the column to the grid width. An unknown code leaves existing rows untouched but
    ''' still shows and resizes the grid; a Nothing grid is ignored.
    ''' </summary>
    Public Sub ShowHelp(ByRef iDgv As DataGridView, ByVal HelpType As String)
        Dim iCellStyle1 As New DataGridViewCellStyle 'for instruction
        Dim iCellStyle2 As New DataGridViewCellStyle 'for complete tasks
        Dim iCellStyle3 As New DataGridViewCellStyle 'for task For updation and addition
        Dim iCellStyle4 As New DataGridViewCellStyle 'for task for deletion
        ' Bold maroon text that stays maroon when the row is selected, used only for the two lead
        ' lines of C3.
        Dim iCellStyle5 As New DataGridViewCellStyle
        Dim iPadding1 As New Padding
        Dim iInstruction As Object = Nothing

        iCellStyle1.Padding = iPadding1
        iPadding1.Left = 20
        ' Bold text with the default colour and no indent, used for section headings and for the
        ' empty first row of the shorter help lists.
        iCellStyle2.Font = New Font("Tahoma", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        ' Padding is a structure, so this assignment copies the 20-pixel left indent set just
        ' above into the step style, matching styles 3 to 5.
        iCellStyle1.Padding = iPadding1
        iCellStyle3.Font = New Font("Tahoma", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        iCellStyle3.ForeColor = Color.Maroon
        iCellStyle3.Padding = iPadding1
        iCellStyle4.Font = New Font("Tahoma", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        iCellStyle4.ForeColor = Color.Maroon
        iCellStyle4.Padding = iPadding1

        iCellStyle5.Font = New Font("Tahoma", 8, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        iCellStyle5.ForeColor = Color.Maroon
        iCellStyle5.SelectionForeColor = Color.Maroon
        iCellStyle5.Padding = iPadding1


        If iDgv Is Nothing = False Then
            With iDgv
                ' The input is trimmed before matching, and with Option Compare Text a value such
                ' as " c3 " still reaches the C3 branch.
                Select Case HelpType.Trim.ToUpper
                    Case "C1".ToUpper
                        .Rows.Clear()
                        .RowCount = 3
                        .Columns.Item(0).HeaderText = "Steps For Updation"
                        .Item(0, 0).Value = ""
                        .Item(0, 0).Style = iCellStyle2
                        .Item(0, 1).Value = "1. Click on Modify and make necessary changes under correction statement."
                        .Item(0, 1).Style = iCellStyle1
                        .Item(0, 2).Value = "2. Save and close."
                        .Item(0, 2).Style = iCellStyle1

                    Case "C2".ToUpper
                        .Rows.Clear()
                        .RowCount = 4
                        .Columns.Item(0).HeaderText = "Steps For Updation"
                        .Item(0, 0).Value = ""
                        .Item(0, 0).Style = iCellStyle2
                        .Item(0, 1).Value = "1. First select any challan from given record."
                        .Item(0, 1).Style = iCellStyle1
                        .Item(0, 2).Value = "2. Click on Modify and make required changes under correction column."
                        .Item(0, 2).Style = iCellStyle1
                        .Item(0, 3).Value = "3. Save and Close."
                        .Item(0, 3).Style = iCellStyle1

                    Case "C3".ToUpper
                        .Rows.Clear()
                        ' Seventeen rows hold two lead lines, then the Updation heading at row 2,
                        ' Addition at row 7 and Deletion at row 12, with rows 6 and 11 left empty
                        ' as spacers between sections.
                        .RowCount = 17
                        .Columns.Item(0).HeaderText = "Steps For Updation"
                        .Item(0, 0).Value = "First click on ''Show Transactions'' to view your details."
                        .Item(0, 0).Style = iCellStyle5
                        .Item(0, 1).Value = "Select challan / deductee and continue."
                        .Item(0, 1).Style = iCellStyle5

                        .Item(0, 2).Value = "Updation"
                        .Item(0, 2).Style = iCellStyle2
                        .Item(0, 3).Value = "1. Select any challan from given records and than select deductee."
                        .Item(0, 3).Style = iCellStyle1
                        .Item(0, 4).Value = "2. Click on Modify and make required changes under correction column."
                        .Item(0, 4).Style = iCellStyle1
                        .Item(0, 5).Value = "3. Save and Close."
                        .Item(0, 5).Style = iCellStyle1
                        .Item(0, 7).Value = "Addition"
                        .Item(0, 7).Style = iCellStyle2
                        .Item(0, 8).Value = "1. First select any challan from given records."
                        .Item(0, 8).Style = iCellStyle1
                        .Item(0, 9).Value = "2. Click on Add New and fill required fields related to new deductee."
                        .Item(0, 9).Style = iCellStyle1
                        .Item(0, 10).Value = "3. Save and Close."
                        .Item(0, 10).Style = iCellStyle1
                        .Item(0, 12).Value = "Deletion"
                        .Item(0, 12).Style = iCellStyle2
                        .Item(0, 13).Value = "1. First select any challan from given records and than select deductee."
                        .Item(0, 13).Style = iCellStyle1
                        .Item(0, 14).Value = "2. Click on Delete."
                        .Item(0, 14).Style = iCellStyle1
                        .Item(0, 15).Value = "3. You can also delete multiple records."
                        .Item(0, 15).Style = iCellStyle1
                        .Item(0, 16).Value = "4. Save and Close."
                        .Item(0, 16).Style = iCellStyle1

                    Case "C4".ToUpper
                        .Rows.Clear()
                        .RowCount = 5
                        .Columns.Item(0).HeaderText = "Steps For Updation"
                        .Item(0, 0).Value = ""
                        .Item(0, 0).Style = iCellStyle2
                        .Item(0, 1).Value = "1. If you want to delete an employee, select that employee and click on delete."
                        .Item(0, 1).Style = iCellStyle1
                        .Item(0, 2).Value = "2. If you want to add a new salary record, click on New and enter required details and save."
                        .Item(0, 2).Style = iCellStyle1
                        .Item(0, 3).Value = "3. You can add a new employee also through Create New Master."
                        .Item(0, 3).Style = iCellStyle1
                        .Item(0, 4).Value = "4. For updation in an existing employee record, select that employee from summary, make required changes and click on update and then save."
                        .Item(0, 4).Style = iCellStyle1

                    Case "C5".ToUpper
                        .Rows.Clear()
                        .RowCount = 5
                        .Columns.Item(0).HeaderText = "Steps For Updation"
                        .Item(0, 0).Value = ""
                        .Item(0, 0).Style = iCellStyle2
                        .Item(0, 1).Value = "1. Click on Modify and Enter correct PAN in the given box."
                        .Item(0, 1).Style = iCellStyle1
                        .Item(0, 2).Value = "2. Press enter and PAN get rectified in the entries related to that deductee."
                        .Item(0, 2).Style = iCellStyle1
                        .Item(0, 3).Value = "3. You can update either Single or Multiple PAN at a time."
                        .Item(0, 3).Style = iCellStyle1
                        .Item(0, 4).Value = "4. Save and Close."
                        .Item(0, 4).Style = iCellStyle1
                    Case "C6".ToUpper
                        .Rows.Clear()
                        .RowCount = 3
                        .Columns.Item(0).HeaderText = "Steps For Generation"
                        .Item(0, 0).Value = ""
                        .Item(0, 0).Style = iCellStyle2
                        .Item(0, 1).Value = "1. Click on 'Proceed With Generation' for generating revised file."
                        .Item(0, 1).Style = iCellStyle1
                        .Item(0, 2).Value = "2. Click on 'Export To Excel' to export revised record in excel sheet for record purpose."
                        .Item(0, 2).Style = iCellStyle1
                End Select

                ' Shows the grid and the borders that HideHelp turns off, so the two calls can
                ' alternate on the same grid.
                .Visible = True
                .ColumnHeadersVisible = True
                .BorderStyle = BorderStyle.FixedSingle
                ' Looks through the grid's child controls for its vertical scroll bar, so the
                ' column width can leave room for it when it is shown.
                For Each iControls As Control In iDgv.Controls
                    If TypeOf iControls Is VScrollBar Then
                        iInstruction = iControls
                        Exit For
                    End If
                Next

                ' Example: a grid 300 pixels wide gets a 280-pixel column while the scroll bar is
                ' visible and a 297-pixel column otherwise, so the single column fills the visible
                ' area.
                If CType(iInstruction, VScrollBar).Visible = True Then
                    .Columns.Item(0).Width = .Width - 20
                Else
                    .Columns.Item(0).Width = .Width - 3
                End If

                .Refresh()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Counterpart of ShowHelp: hides the grid, drops all instruction rows and removes the header
    ''' and border so the area looks empty until ShowHelp fills it again.
    ''' </summary>
    Public Sub HideHelp(ByRef iDgv As DataGridView)
        iDgv.Visible = False
        iDgv.Rows.Clear()
        iDgv.ColumnHeadersVisible = False
        iDgv.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' Returns SQL text selecting the distinct challan ids for the current organisation, form code,
    ''' financial year and quarter that are flagged for bulk update in the deposit table, or that
    ''' appear in the revised table.
    ''' </summary>
    Friend Function GetFilterRecord() As String
        Dim sSQLStr As String = ""
        Dim iFinYear As Integer = gCurrentFinyear
        ' Single quotes are doubled before the text is placed inside quoted literals, so an id
        ' like AB'C becomes AB''C; year and quarter go in unquoted as numbers.
        Dim sOrgId As String = Replace(My.Settings.gCurrentOrgID, "'", "''")
        Dim sFormCode As String = Replace(StrCmbFormCode, "'", "''")

        ' Years before 2013 read HeadEntryTaxDeposit; 2013 and later read HeadEntryTaxDeposit2013,
        ' so 2012 and 2013 query different deposit tables.
        If iFinYear < 2013 Then
            sSQLStr = "Select * from ("
            sSQLStr &= " Select Distinct ChallanId from HeadEntryTaxDeposit "
            sSQLStr &= " where Orgid='" & sOrgId & "' "
            sSQLStr &= " and Finyear = " & gCurrentFinyear & " "
            sSQLStr &= " and formcode = '" & sFormCode & "'  "
            sSQLStr &= " and CH_Qtr=" & gCurrentQuarter & " "
            sSQLStr &= " and CHBulkUpdFlag=1 "
            ' Union removes duplicates, so a challan found in both tables is listed once.
            sSQLStr &= " Union"
            sSQLStr &= " Select Distinct ChallanId from HeadEntryTaxDepositRevised "
            sSQLStr &= " where Orgid='" & sOrgId & "' "
            sSQLStr &= " and Finyear = " & gCurrentFinyear & " "
            sSQLStr &= " and formcode = '" & sFormCode & "'  "
            sSQLStr &= " and CH_Qtr=" & gCurrentQuarter & " "
            sSQLStr &= " )"
        Else
            sSQLStr = "Select * from ("
            sSQLStr &= " Select Distinct ChallanId from HeadEntryTaxDeposit2013 "
            sSQLStr &= " where Orgid='" & sOrgId & "' "
            sSQLStr &= " and Finyear = " & gCurrentFinyear & " "
            sSQLStr &= " and formcode = '" & sFormCode & "'  "
            sSQLStr &= " and CH_Qtr=" & gCurrentQuarter & " "
            sSQLStr &= " and CHBulkUpdFlag=1  "
            sSQLStr &= " Union"
            sSQLStr &= " Select Distinct ChallanId from HeadEntryTaxDepositRevised "
            sSQLStr &= " where Orgid='" & sOrgId & "' "
            sSQLStr &= " and Finyear = " & gCurrentFinyear & " "
            sSQLStr &= " and formcode = '" & sFormCode & "'  "
            sSQLStr &= " and CH_Qtr=" & gCurrentQuarter & " "
            ' Only the 2013-and-later branch limits revised rows to RecordFlag 'A'; the earlier
            ' branch takes every revised row for the period.
            sSQLStr &= " and RecordFlag='A' "
            sSQLStr &= " ) "
        End If

        Return sSQLStr

    End Function
    ''' <summary>
    ''' Restyles every RadButton found directly in a supported container and then repeats the work
    ''' for nested containers.
    ''' </summary>
    Public Sub ChangeBackGroundImage(ByVal ctr As Control)
        ' Only these container types are processed; any other control passed in is left unchanged
        ' and not searched.
        If TypeOf ctr Is Panel Or TypeOf ctr Is RadPageView Or _
           TypeOf ctr Is Panel Or TypeOf ctr Is RadForm Or _
           TypeOf ctr Is Panel Or TypeOf ctr Is RadPanel Or TypeOf ctr Is RadGroupBox Or _
           TypeOf ctr Is RadScrollablePanel Then
            For Each ctrItem As Control In ctr.Controls
                If TypeOf ctrItem Is RadButton Then
                    ' Any failure, such as a button whose element tree lacks the path used below,
                    ' is swallowed so the remaining children are still styled.
                    Try
                        ' Dismiss-type captions, including the ampersand mnemonic forms, get the
                        ' white base image with black text; every other button gets ButtonBG with
                        ' white text.
                        If ctrItem.Text = "No" Or ctrItem.Text = "Cancel" Or ctrItem.Text = "Close" Or ctrItem.Text = "&Cancel" Or ctrItem.Text = "&Close" Or ctrItem.Text = "Clos&e" Then
                            Dim im As Image = My.Resources.ButtonbaseWhite
                            CType(ctrItem, RadButton).BackgroundImage = im
                            CType(ctrItem, RadButton).BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
                            ' A solid fill with a transparent back colour keeps the theme fill
                            ' from covering the stretched background image.
                            CType(ctrItem, RadButton).ButtonElement.ButtonFillElement.GradientStyle = Telerik.WinControls.GradientStyles.Solid
                            CType(ctrItem, RadButton).ButtonElement.ButtonFillElement.BackColor = Color.Transparent
                            ' Walks the button's element tree by fixed child positions to reach
                            ' its text primitive and sets a bold 8.25-point font there.
                            CType(CType(CType(ctrItem, RadButton).GetChildAt(0).GetChildAt(1).GetChildAt(1), Primitives.TextPrimitive), VisualElement).Font = _
                            New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
                            CType(CType(CType(ctrItem, RadButton).GetChildAt(0).GetChildAt(1).GetChildAt(1), Primitives.TextPrimitive), VisualElement).ForeColor = Color.Black
                        Else
                            Dim im As Image = My.Resources.ButtonBG
                            CType(ctrItem, RadButton).BackgroundImage = im
                            CType(ctrItem, RadButton).BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
                            CType(ctrItem, RadButton).ButtonElement.ButtonFillElement.GradientStyle = Telerik.WinControls.GradientStyles.Solid
                            CType(ctrItem, RadButton).ButtonElement.ButtonFillElement.BackColor = Color.Transparent
                            CType(CType(CType(ctrItem, RadButton).GetChildAt(0).GetChildAt(1).GetChildAt(1), Primitives.TextPrimitive), VisualElement).Font = _
                            New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
                            CType(CType(CType(ctrItem, RadButton).GetChildAt(0).GetChildAt(1).GetChildAt(1), Primitives.TextPrimitive), VisualElement).ForeColor = Color.White
                        End If
                    Catch ex As Exception
                    End Try
                End If

                ' Recursion covers nested group boxes, page views and panels; a RadForm is handled
                ' only when passed in at the top.
                If TypeOf ctrItem Is RadGroupBox Or TypeOf ctrItem Is RadPageView Or _
              TypeOf ctrItem Is RadPanel Or TypeOf ctrItem Is RadScrollablePanel Or TypeOf ctrItem Is Panel Then
                    Call ChangeBackGroundImage(ctrItem)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Visits every descendant control and rewrites RadLabel and RadCheckBox captions that start
    ''' with a short numbered or lettered prefix so the prefix renders bold and red.
    ''' </summary>
    Public Sub ChangeLabelStyle(ByVal parent As Control)
        For Each ctrItem As Control In parent.Controls
            ' Update label text formatting if the control is a RadLabel
            If TypeOf ctrItem Is RadLabel Then
                Dim lbl As RadLabel = CType(ctrItem, RadLabel)
                ' The prefix is one to three word characters, a dot and optional spaces; "10.
                ' Enter PAN" splits into "10. " and "Enter PAN", while "1234. x" fails. Singleline
                ' lets the rest span several lines.
                Dim iMatch As Match = Regex.Match(lbl.Text, "^(\w{1,3}\.\s*)(.*)$", RegexOptions.Singleline)
                If iMatch.Success Then
                    Dim bulletPart As String = iMatch.Groups(1).Value
                    Dim remainingPart As String = iMatch.Groups(2).Value
                    ' Telerik renders the html markup; a rewritten caption starts with "<", which
                    ' fails the pattern, so repeated calls leave it as is.
                    lbl.Text = $"<html><b><span style='color:#FF0000;'>{bulletPart}</span></b>{remainingPart}</html>"
                End If
            ElseIf TypeOf ctrItem Is RadCheckBox Then
                Dim lbl As RadCheckBox = CType(ctrItem, RadCheckBox)
                Dim iMatch As Match = Regex.Match(lbl.Text, "^(\w{1,3}\.\s*)(.*)$", RegexOptions.Singleline)
                If iMatch.Success Then
                    Dim bulletPart As String = iMatch.Groups(1).Value
                    Dim remainingPart As String = iMatch.Groups(2).Value
                    lbl.Text = $"<html><b><span style='color:#FF0000;'>{bulletPart}</span></b>{remainingPart}</html>"
                End If
            End If

            ' Check if control has children, then recursively call
            If ctrItem.HasChildren Then
                ' Recursing into any control that has children reaches labels inside panels, group
                ' boxes and pages at any depth.
                ChangeLabelStyle(ctrItem)
            End If
        Next
    End Sub

End Module

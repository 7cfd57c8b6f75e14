' Binds grids and combo boxes to data-access-layer results and filters keystrokes typed into
' numeric text boxes. The grid fillers choose a source in a fixed order: an explicit SQL query
' comes first, otherwise an organisation or deductee listing for the shared current financial year
' (gCurrentFinyear), narrowed by an optional where clause. For organisation listings the grid is
' unbound, its columns cleared, rebound, and then given a trailing link column filled with "Click
' Here", so the later index-based column settings depend on that order. The key handlers run
' inside KeyPress events and reject a character either by setting Handled or by overwriting
' KeyChar; some read the module-level flags roundoffsalflag and roundoffanxflag to decide whether
' a decimal point may be typed. Option Compare Text makes every = and <> string test in the module
' case-insensitive.
Option Compare Text
Imports DataAccessLayer

Partial Module modCommon
    
    ''' <summary>
    ''' Fills a Telerik grid. A non-empty strQuery always wins and is bound as-is; otherwise
    ''' ForDeductee picks an organisation listing or a 15G/H deductee listing. The label update at
    ''' the end runs on every path, including paths that bind nothing.
    ''' </summary>
    Friend Sub fillRaddataGridView15GH(ByRef gridName As Telerik.WinControls.UI.RadGridView, Optional ByVal strQuery As String = "", Optional ByVal WhereClause As String = "", Optional ByVal ForDeductee As Boolean = False, Optional ByVal orgid As String = "")
        If ForDeductee = False Then
            If strQuery <> "" Then
                gridName.DataSource = ClsDLDataManager.getTable(strQuery, True, False)
            ElseIf strQuery = "" Then
                ' Both organisation branches rebuild the grid the same way and differ only in the
                ' where clause passed to ReturnOrganization.
                If WhereClause = "" Then
                    ' Unbinding and clearing first removes the link column from any earlier call;
                    ' without it, repeated calls would stack extra link columns.
                    gridName.DataSource = Nothing
                    gridName.Columns.Clear()
                    gridName.DataSource = ClsDLOrganization.ReturnOrganization(gCurrentFinyear, "")
                    ' The link column is added after binding, so it is always the last column and
                    ' ColumnCount - 1 addresses it below.
                    Dim l As Telerik.WinControls.UI.GridViewHyperlinkColumn = New Telerik.WinControls.UI.GridViewHyperlinkColumn()

                    ' Set its properties
                    l.HeaderText = "Traces Account"
                    'Add it to the grid
                    gridName.Columns.Add(l)

                    ' Widths are fractions of the grid's width; with a 1200-pixel grid, column 0
                    ' gets 1200/6+100 = 300, columns 1 and 2 get 150 each, and columns 3 to 6 get
                    ' 1200/8 = 150. These indexes need at least seven columns once the link column
                    ' is added.
                    gridName.Columns(0).Width = gridName.Width / 6 + 100
                    gridName.Columns(1).Width = gridName.Width / 6 - 50
                    gridName.Columns(2).Width = gridName.Width / 6 - 50
                    gridName.Columns(3).Width = gridName.Width / 8
                    gridName.Columns(4).Width = gridName.Width / 8
                    gridName.Columns(5).Width = gridName.Width / 8
                    gridName.Columns(3).IsVisible = False
                    gridName.Columns(4).IsVisible = False
                    gridName.Columns(5).IsVisible = False
                    gridName.Columns(6).IsVisible = False
                    gridName.Columns(6).Width = gridName.Width / 8
                   
                    gridName.ReadOnly = True
                    ' Writes the link text row by row into the last column, because the column has
                    ' no shared text of its own here.
                    For i As Integer = 0 To gridName.RowCount - 1
                        gridName.Rows(i).Cells(gridName.ColumnCount - 1).Value = "Click Here"
                    Next
                ElseIf WhereClause <> "" Then
                    gridName.DataSource = Nothing
                    gridName.Columns.Clear()
                    gridName.DataSource = ClsDLOrganization.ReturnOrganization(gCurrentFinyear, WhereClause)
                    Dim l As Telerik.WinControls.UI.GridViewHyperlinkColumn = New Telerik.WinControls.UI.GridViewHyperlinkColumn()

                    ' Set its properties
                    l.HeaderText = "Traces Account"
                    'Add it to the grid
                    gridName.Columns.Add(l)

                    gridName.Columns(0).Width = gridName.Width / 6 + 100
                    gridName.Columns(1).Width = gridName.Width / 6 - 50
                    gridName.Columns(2).Width = gridName.Width / 6 - 50
                    gridName.Columns(3).Width = gridName.Width / 6
                    gridName.Columns(4).Width = gridName.Width / 6
                    gridName.Columns(5).Width = gridName.Width / 8
                    gridName.Columns(3).IsVisible = False
                    gridName.Columns(4).IsVisible = False
                    gridName.Columns(5).IsVisible = False
                    gridName.Columns(6).IsVisible = False
                    gridName.Columns(6).Width = gridName.Width / 8

                    gridName.ReadOnly = True
                    For i As Integer = 0 To gridName.RowCount - 1
                        gridName.Rows(i).Cells(gridName.ColumnCount - 1).Value = "Click Here"
                    Next
                End If
            End If

        ElseIf ForDeductee = True Then
            ' Reads the ShowAll setting for this organisation and year; orgid has single quotes
            ' doubled before it goes into the SQL text, while gCurrentFinyear is inserted unquoted
            ' as a number. The lookup runs even when strQuery is supplied.
            Dim RadShowall = ClsDLDataManager.GetScalarValue("select ShowAll from DeducteeActive where Orgid='" & Replace(orgid, "'", "''") & "' and ActiveYear=" & gCurrentFinyear & "")
            If strQuery <> "" Then
                gridName.DataSource = ClsDLDataManager.getTable(strQuery, True, False)
            ElseIf strQuery = "" Then
                If WhereClause = "" Then
                    ' With no where clause and no orgid, the grid keeps whatever it was bound to
                    ' before.
                    If orgid <> "" Then
                        ' Option Compare Text makes this a text comparison of the scalar against
                        ' "1".
                        If RadShowall = "1" Then
                            gridName.DataSource = ClsDLDeductee15GH.ReturnDeductee(orgid, "", gCurrentFinyear)
                        Else
                            gridName.DataSource = ClsDLDeductee15GH.ReturnDeductee(orgid, "", gCurrentFinyear)
                        End If

                    End If
                ElseIf WhereClause <> "" Then
                    If RadShowall = "1" Then
                        gridName.DataSource = ClsDLDeductee15GH.ReturnDeductee(orgid, WhereClause, gCurrentFinyear)
                    Else
                        gridName.DataSource = ClsDLDeductee15GH.ReturnDeductee(orgid, WhereClause, gCurrentFinyear)
                    End If

                End If
            End If
        End If
        ' FrmRegular is addressed through its default form instance.
        FrmRegular.lblQuarter.Text = "Quarter " & CStr(gCurrentQuarter)
    End Sub
    ''' <summary>
    ''' Standard WinForms counterpart of the Telerik filler: it follows the same choice of source,
    ''' but it uses ClsDLDeductee, does no ShowAll lookup, and does not update the quarter label.
    ''' </summary>
    Friend Sub filldataGridView(ByRef gridName As System.Windows.Forms.DataGridView, Optional ByVal strQuery As String = "", Optional ByVal WhereClause As String = "", Optional ByVal ForDeductee As Boolean = False, Optional ByVal orgid As String = "")
        If ForDeductee = False Then
            If strQuery <> "" Then
                gridName.DataSource = ClsDLDataManager.getTable(strQuery, True, False)
            ElseIf strQuery = "" Then
                If WhereClause = "" Then
                    gridName.DataSource = Nothing
                    gridName.Columns.Clear()
                    gridName.DataSource = ClsDLOrganization.ReturnOrganization(gCurrentFinyear, "")
                    Dim l As New DataGridViewLinkColumn

                    ' Set its properties
                    l.HeaderText = "Traces Account"
                    ' A DataGridViewLinkColumn shows its Text only when UseColumnTextForLinkValue
                    ' is set, which is not done here, so the cells show the "Click Here" values
                    ' written below.
                    l.Text = "Open Account"
                    'Add it to the datagridview
                    gridName.Columns.Add(l)

                    gridName.Columns(0).Width = gridName.Width / 6 + 100
                    gridName.Columns(1).Width = gridName.Width / 6 - 50
                    gridName.Columns(2).Width = gridName.Width / 6 - 50
                    gridName.Columns(3).Width = gridName.Width / 8
                    gridName.Columns(4).Width = gridName.Width / 8
                    gridName.Columns(5).Width = gridName.Width / 8
                    ' Only column 5 is hidden in this version; columns 3, 4 and 6 stay visible.
                    gridName.Columns(5).Visible = False
                    gridName.Columns(6).Width = gridName.Width / 8
                   
                    gridName.ReadOnly = True
                    ' Sorting is switched off for every column, the link column included; this
                    ' runs after the link column is added, so it covers that column too.
                    For i As Integer = 0 To gridName.ColumnCount - 1
                        gridName.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                    Next
                    For i As Integer = 0 To gridName.RowCount - 1
                        ' The grid indexer takes the column first and the row second; the last
                        ' column is the link column added above.
                        gridName(gridName.ColumnCount - 1, i).Value = "Click Here"
                    Next
                ElseIf WhereClause <> "" Then
                    gridName.DataSource = Nothing
                    gridName.Columns.Clear()
                    gridName.DataSource = ClsDLOrganization.ReturnOrganization(gCurrentFinyear, WhereClause)
                    Dim l As New DataGridViewLinkColumn

                    ' Set its properties
                    l.HeaderText = "Traces Account"
                    l.Text = "Open Account"
                    'Add it to the datagridview
                    gridName.Columns.Add(l)

                    gridName.Columns(0).Width = gridName.Width / 6 + 100
                    gridName.Columns(1).Width = gridName.Width / 6 - 50
                    gridName.Columns(2).Width = gridName.Width / 6 - 50
                    gridName.Columns(3).Width = gridName.Width / 8
                    gridName.Columns(4).Width = gridName.Width / 8
                    gridName.Columns(5).Width = gridName.Width / 8
                    gridName.Columns(5).Visible = False
                    gridName.Columns(6).Width = gridName.Width / 8

                    gridName.ReadOnly = True
                    For i As Integer = 0 To gridName.ColumnCount - 1
                        gridName.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                    Next
                    For i As Integer = 0 To gridName.RowCount - 1
                        gridName(gridName.ColumnCount - 1, i).Value = "Click Here"
                    Next
                End If
            End If

        ElseIf ForDeductee = True Then
            If strQuery <> "" Then
                gridName.DataSource = ClsDLDataManager.getTable(strQuery, True, False)
            ElseIf strQuery = "" Then
                If WhereClause = "" Then
                    ' As in the Telerik version, an empty orgid with no where clause leaves the
                    ' current binding in place.
                    If orgid <> "" Then
                        gridName.DataSource = ClsDLDeductee.ReturnDeductee(orgid, "", gCurrentFinyear)
                    End If
                ElseIf WhereClause <> "" Then
                    gridName.DataSource = ClsDLDeductee.ReturnDeductee(orgid, WhereClause, gCurrentFinyear)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the legacy DataGrid straight to the query result, using the same getTable flags as
    ''' every other call in this module.
    ''' </summary>
    Friend Sub filldataGrid(ByRef gridName As System.Windows.Forms.DataGrid, ByVal strQuery As String)
        gridName.DataSource = ClsDLDataManager.getTable(strQuery, True, False)
    End Sub
    ''' <summary>
    ''' A ToolStripComboBox has no binding properties of its own, so the work goes through its
    ''' hosted ComboBox. With no query it lists organisations from ArchieveOrganization(True).
    ''' </summary>
    Friend Sub fillToolStripCombo(ByRef TCmb As System.Windows.Forms.ToolStripComboBox, Optional ByVal strQuery As String = "", Optional ByVal ValueMem As String = "", Optional ByVal DisplayMem As String = "")
        If strQuery <> "" Then
            TCmb.ComboBox.DataSource = ClsDLDataManager.getTable(strQuery, True, False)
            ' The member names are applied only when ValueMem is given; DisplayMem is then set
            ' even if it is empty.
            If ValueMem <> "" Then
                TCmb.ComboBox.ValueMember = ValueMem
                TCmb.ComboBox.DisplayMember = DisplayMem
            End If
        ElseIf strQuery = "" Then
            TCmb.ComboBox.DataSource = ClsDLOrganization.ArchieveOrganization(True)
            If ValueMem <> "" Then
                TCmb.ComboBox.ValueMember = ValueMem
                TCmb.ComboBox.DisplayMember = DisplayMem
            End If
        End If
    End Sub
    ''' <summary>
    ''' With strQuery empty the combo lists organisations from ArchieveOrganization(True);
    ''' ValueMember and DisplayMember are left untouched unless ValueMem is non-empty.
    ''' </summary>
    Friend Sub fillCombo(ByRef Cmb As System.Windows.Forms.ComboBox, Optional ByVal strQuery As String = "", Optional ByVal ValueMem As String = "", Optional ByVal DisplayMem As String = "")
        If strQuery <> "" Then
            Cmb.DataSource = ClsDLDataManager.getTable(strQuery, True, False)
            If ValueMem <> "" Then
                Cmb.ValueMember = ValueMem
                Cmb.DisplayMember = DisplayMem
            End If
        ElseIf strQuery = "" Then
            Cmb.DataSource = ClsDLOrganization.ArchieveOrganization(True)

            If ValueMem <> "" Then
                Cmb.ValueMember = ValueMem
                Cmb.DisplayMember = DisplayMem
            End If

        End If
    End Sub
    ''' <summary>
    ''' Telerik RadDropDownList overload with the same rules as the ComboBox version.
    ''' </summary>
    Friend Sub fillCombo(ByRef Cmb As Telerik.WinControls.UI.RadDropDownList, Optional ByVal strQuery As String = "", Optional ByVal ValueMem As String = "", Optional ByVal DisplayMem As String = "")
        If strQuery <> "" Then
            Cmb.DataSource = ClsDLDataManager.getTable(strQuery, True, False)
            If ValueMem <> "" Then
                Cmb.ValueMember = ValueMem
                Cmb.DisplayMember = DisplayMem
            End If
        ElseIf strQuery = "" Then
            Cmb.DataSource = ClsDLOrganization.ArchieveOrganization(True)

            If ValueMem <> "" Then
                Cmb.ValueMember = ValueMem
                Cmb.DisplayMember = DisplayMem
            End If

        End If
    End Sub
    ''' <summary>
    ''' Runs the query and returns the table that getTable produces, with the same flags the fillers
    ''' use, for callers that need the data without a control.
    ''' </summary>
    Friend Function RefreshData(ByVal strQuery As String) As DataTable
        Dim dt As DataTable = Nothing

        dt = ClsDLDataManager.getTable(strQuery, True, False)
        RefreshData = dt
        Return RefreshData

    End Function
    ''' <summary>
    ''' Returns the first value of the query as a String, as GetScalarValue returns it.
    ''' </summary>
    Friend Function GeScaler(ByVal strQuery As String) As String
        Dim i As String = ""

        i = ClsDLDataManager.GetScalarValue(strQuery)
        GeScaler = i
        Return GeScaler
    End Function
    ''' <summary>
    ''' Compares two values, each of which is either a query to run or, when its NotQuery flag is
    ''' True, a literal. Because of Option Compare Text the match ignores case, so
    ''' GetCompare("select Name from T", "abc", True) returns True when the query yields "ABC".
    ''' </summary>
    Friend Function GetCompare(ByVal str1 As String, ByVal str2 As String, Optional ByVal Str2_notquery As Boolean = False, Optional ByVal Str1_NotQuery As Boolean = False) As Boolean
        Dim s1 As String
        Dim s2 As String
        If Str1_NotQuery = False Then
            ' An empty str1 query is not run and counts as "", but str2 is always sent to
            ' GetScalarValue when its flag is False, even if it is empty.
            If str1 <> "" Then
                s1 = ClsDLDataManager.GetScalarValue(str1)
            Else
                s1 = ""
            End If
        Else
            s1 = str1
        End If
        If Str2_notquery = False Then
            s2 = ClsDLDataManager.GetScalarValue(str2)
        Else
            s2 = str2
        End If
        If s1 = s2 Then
            GetCompare = True
            Return GetCompare
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Lets through only Char.IsDigit characters and backspace (code 8); any other key is marked
    ''' Handled, so the box never receives it.
    ''' </summary>
    Public Sub IntegerValue(ByRef e As System.Windows.Forms.KeyPressEventArgs)

        If Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8) Then e.Handled = True

    End Sub
    ''' <summary>
    ''' Accepts ASCII digits 48 to 57 and backspace 8. The final line also removes the period (46),
    ''' so this handler admits whole numbers only.
    ''' </summary>
    Public Sub DecimalValid(sender As Telerik.WinControls.UI.RadTextBox, ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If ((Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Or (Asc(e.KeyChar) = 8)) Or (Asc(e.KeyChar) = 46) Then

        ElseIf Asc(e.KeyChar) = 46 Then
            ' Rejected keys are overwritten from an empty string instead of being marked Handled,
            ' so the typed character never reaches the box.
            e.KeyChar = ""
        Else
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 46 Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' Like DecimalValid, except that the shared roundoffsalflag decides what happens to a period.
    ''' When the flag is False, one period is allowed: with "12.5" already in the box, InStr returns
    ''' 3 and a second "." is removed. When it is True, every period is removed.
    ''' </summary>
    Public Sub DecimalValidsal(sender As Telerik.WinControls.UI.RadTextBox, ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If ((Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Or (Asc(e.KeyChar) = 8)) Or (Asc(e.KeyChar) = 46) Then

        ElseIf Asc(e.KeyChar) = 46 Then
            e.KeyChar = ""
        Else
            e.KeyChar = ""
        End If
        If roundoffsalflag = False Then
            ' InStr searches the whole text, so a period inside a selection that would be typed
            ' over still blocks a new one.
            If Asc(e.KeyChar) = 46 Then If InStr(1, sender.Text, ".") > 0 Then e.KeyChar = ""
        Else
            If Asc(e.KeyChar) = 46 Then e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Same rule for the editor element inside a Telerik text box, for handlers attached at element
    ''' level.
    ''' </summary>
    Public Sub DecimalValidsal(sender As Telerik.WinControls.UI.RadTextBoxEditorElement, ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If ((Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Or (Asc(e.KeyChar) = 8)) Or (Asc(e.KeyChar) = 46) Then

        ElseIf Asc(e.KeyChar) = 46 Then
            e.KeyChar = ""
        Else
            e.KeyChar = ""
        End If
        If roundoffsalflag = False Then
            If Asc(e.KeyChar) = 46 Then If InStr(1, sender.Text, ".") > 0 Then e.KeyChar = ""
        Else
            If Asc(e.KeyChar) = 46 Then e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' Standard TextBox overload; the last line removes periods, so it also admits digits and
    ''' backspace only.
    ''' </summary>
    Public Sub DecimalValid(sender As System.Windows.Forms.TextBox, ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If ((Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Or (Asc(e.KeyChar) = 8)) Or (Asc(e.KeyChar) = 46) Then

        ElseIf Asc(e.KeyChar) = 46 Then
            e.KeyChar = ""
        Else
            e.KeyChar = ""
        End If
        If Asc(e.KeyChar) = 46 Then e.KeyChar = ""
    End Sub

    ''' <summary>
    ''' Standard TextBox overload of the roundoffsalflag rule.
    ''' </summary>
    Public Sub DecimalValidsal(sender As System.Windows.Forms.TextBox, ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If ((Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Or (Asc(e.KeyChar) = 8)) Or (Asc(e.KeyChar) = 46) Then

        ElseIf Asc(e.KeyChar) = 46 Then
            e.KeyChar = ""
        Else
            e.KeyChar = ""
        End If
        If roundoffsalflag = False Then
            If Asc(e.KeyChar) = 46 Then If InStr(1, sender.Text, ".") > 0 Then e.KeyChar = ""
        Else
            If Asc(e.KeyChar) = 46 Then e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Same single-period rule as DecimalValidsal, but controlled by the separate shared flag
    ''' roundoffanxflag.
    ''' </summary>
    Public Sub DecimalValidanx(sender As Telerik.WinControls.UI.RadTextBox, ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If ((Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Or (Asc(e.KeyChar) = 8)) Or (Asc(e.KeyChar) = 46) Then

        ElseIf Asc(e.KeyChar) = 46 Then
            e.KeyChar = ""
        Else
            e.KeyChar = ""
        End If
        If roundoffanxflag = False Then
            If Asc(e.KeyChar) = 46 Then If InStr(1, sender.Text, ".") > 0 Then e.KeyChar = ""
        Else
            If Asc(e.KeyChar) = 46 Then e.KeyChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Standard TextBox overload of the roundoffanxflag rule.
    ''' </summary>
    Public Sub DecimalValidanx(sender As System.Windows.Forms.TextBox, ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If ((Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Or (Asc(e.KeyChar) = 8)) Or (Asc(e.KeyChar) = 46) Then

        ElseIf Asc(e.KeyChar) = 46 Then
            e.KeyChar = ""
        Else
            e.KeyChar = ""
        End If
        If roundoffanxflag = False Then
            If Asc(e.KeyChar) = 46 Then If InStr(1, sender.Text, ".") > 0 Then e.KeyChar = ""
        Else
            If Asc(e.KeyChar) = 46 Then e.KeyChar = ""
        End If
    End Sub
    ''' <summary>
    ''' The minus sign (45) is checked neither for position nor for count; only the period is
    ''' limited, and only by whether the current text already contains one.
    ''' </summary>
    Public Sub DecimalValidWithMinus(sender As Telerik.WinControls.UI.RadTextBox, ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If ((Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Or (Asc(e.KeyChar) = 8)) Or (Asc(e.KeyChar) = 45) Or ((Asc(e.KeyChar) = 46) And (Not sender.Text.Contains("."))) Then
            'Allow only numbers, minus and a decimal point only once

        Else
            e.KeyChar = ""
        End If

    End Sub
    ''' <summary>
    ''' Standard TextBox overload with the same checks.
    ''' </summary>
    Public Sub DecimalValidWithMinus(sender As System.Windows.Forms.TextBox, ByRef e As System.Windows.Forms.KeyPressEventArgs)
        If ((Asc(e.KeyChar) > 47 And Asc(e.KeyChar) < 58) Or (Asc(e.KeyChar) = 8)) Or (Asc(e.KeyChar) = 45) Or ((Asc(e.KeyChar) = 46) And (Not sender.Text.Contains("."))) Then
            'Allow only numbers, minus and a decimal point only once

        Else
            e.KeyChar = ""
        End If

    End Sub
    ''' <summary>
    ''' Like IntegerValue, but also lets "." through with no limit on how many, and rejects keys by
    ''' setting Handled.
    ''' </summary>
    Public Sub DoubleValue(ByRef e As System.Windows.Forms.KeyPressEventArgs)

        If Not (Char.IsDigit(e.KeyChar) Or (e.KeyChar = ".") Or Asc(e.KeyChar) = 8) Then e.Handled = True

    End Sub
End Module

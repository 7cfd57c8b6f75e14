' Builds the Telerik grid used to import Excel data into this form. On load it picks one of three
' grid-loading routines from the financial year in gCurrentFinyear and the import type in
' sImpType, then sets the window size. The column factory functions create dropdown, date, check,
' decimal and text columns. Each factory binds a FieldName and can set a width. The dropdown
' factory fills its item list from fixed arrays, helper objects or PickCode queries, chosen by the
' field name, the financial year and the form code in gCurrentFormCode. Option Compare Text makes
' every = and Select Case string comparison in the file ignore case.
Option Compare Text


Imports GenricClass.DigitalSignature
Imports GenricClass
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI


Partial Public Class FrmImportExcelRevised
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Resets eMode and hides the export button before any grid is built. An exception from a grid
    ''' loader or a column lookup goes to getErrorMsg and skips the resize at the end of the Try
    ''' block.
    ''' </summary>
    Private Sub FrmImportExcelRevised_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        eMode = False
        btnExportexcel.Visible = False
        Try
            ' Years before 2013 always use the older grid, whatever the import type. For example,
            ' 2012 with "SALARY" still calls loadOrganisationGrid.
            Select Case gCurrentFinyear
                Case Is < 2013
                    loadOrganisationGrid()
                Case Else
                    Dim UCaseImportType As String = sImpType.ToUpper()

                    Select Case UCaseImportType

                        Case "DEDUCTEE",
                             "OTHERS", "DEDUCTIONS VIA 80C,80CCC,80CCD", "DEDUCTIONS OTHER VIA",
                             "LANDLORD DETAILS",
                             "LENDER DETAILS",
                             "SUPERANNUATION FUND",
                            "PERQUISITES"
                            loadOrganisationGrid2013()
                        Case "SALARY",
                             "ALLOWANCES"
                            ' Salary and allowance imports use the 2018 salary grid only from 2018
                            ' onward. A year such as 2017 falls back to the 2013 layout.
                            If gCurrentFinyear > 2017 Then
                                loadOrganisationSalaryGrid2018()
                            Else
                                loadOrganisationGrid2013()
                            End If
                        Case Else

                            loadOrganisationGrid2013()
                            ' For every other import type, the purchase-value column is hidden
                            ' unless the type is Deposit or the form is 27EQ. The column is looked
                            ' up by name, so if loadOrganisationGrid2013 did not create it, the
                            ' failure ends in the Catch block.
                            If sImpType.ToUpper <> "Deposit".ToUpper Then
                                If gCurrentFormCode <> "27EQ" Then
                                    dgv.Columns("TotalValueofPurchase").IsVisible = False
                                End If
                            End If

                    End Select
            End Select
            Me.Size = New Size(941, 401)
        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub
    ''' <summary>
    ''' Returns a dropdown column whose item list is chosen by the upper-cased field name. Field
    ''' names that match no case get a column with no data source.
    ''' </summary>
    Private Function createComboBoxColumn(ByVal HeaderText As String,
                  ByVal DataPropertyName As String,
                  ByVal DropDownWidth As Integer,
                  Optional ByVal ValueType As Type = Nothing,
                  Optional ByVal isNumber As Boolean = False) As GridViewComboBoxColumn
        Dim columnDropdown As New Telerik.WinControls.UI.GridViewComboBoxColumn
        columnDropdown.HeaderText = HeaderText
        ' Each case compares against ToUpper of a readable literal. Under Option Compare Text the
        ' match ignores case anyway.
        Select Case DataPropertyName.ToUpper
            Case "Minor Head".ToUpper
                columnDropdown.DataSource = New Object() {200, 400}
            Case "STATE"
                StateData.FillState(CObj(columnDropdown))
            Case "GENDER"
                columnDropdown.DataSource = New Object() {"Male", "Female"}
            Case "RECPTTYPE"
                RType.FillRecptType(CObj(columnDropdown))
            Case "DEDUCTEECODE"
                fillDeducteeCode(My.Settings.gCurrentOrgID, columnDropdown)
            Case "SECTIONCODE", "SECTION CODE"
                Dim sc As New Section
                sc.FillSection(columnDropdown, gCurrentFormCode, gCurrentFinyear, 0)
            ' Before 2013 the DTAA rate dropdown gets no items. From 2013 it offers blank, A and
            ' B.
            Case "TDSDTAARate".ToUpper
                Select Case gCurrentFinyear
                    Case Is < 2013
                    Case Else
                        columnDropdown.DataSource = New String() {"", "A", "B"}
                End Select
            Case "NatureofRemittance".ToUpper
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        ' Every query below UNIONs a leading blank row so the user can leave the
                        ' field empty. UNION also drops duplicate rows, and an ORDER BY sorts the
                        ' whole combined result.
                        Dim strQuery As String = ""
                        Dim sData As DataTable = Nothing
                        If gCurrentFormCode = "27Q" Then
                            If gCurrentFinyear >= 2026 Then
                                strQuery = "Select '' As iText, '' As Order1 From PickCode " &
                                    "UNION " &
                                    "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND SysCode=2026 ORDER BY Order1"
                            Else
                                ' For 27Q before 2026, only the twelve listed Order1 codes of
                                ' PickCode 24 are offered, not the full list.
                                strQuery = "Select '' As iText, '' As Order1 From PickCode " &
                            "UNION " &
                            "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND Order1 In (11, 16, 21, 27, 28, 31, 37, 49, 52, 63, 64, 99)"
                            End If

                        Else
                            If gCurrentFinyear >= 2026 Then
                                strQuery = "Select '' As iText, '' As Order1 From PickCode " &
                                    "UNION " &
                                    "Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND SysCode=2026 ORDER BY Order1"
                            Else
                                strQuery = "Select '' As iText, '' As Order1 From PickCode " &
                                "UNION " &
                                "Select [Text] As iText, Order1 From PickCode Where PickCode = 24"
                            End If
                        End If
                        ' The grid shows the iText text and stores the matching Order1 value in
                        ' the bound field.
                        sData = ClsDLDataManager.getTable(strQuery, True, False)
                        columnDropdown.DataSource = sData
                        columnDropdown.DisplayMember = "iText"
                        columnDropdown.ValueMember = "Order1"
                    Case Else
                End Select
            ' Uses the same blank-row-plus-PickCode pattern with PickCode 29. Before 2013 the list
            ' is left empty.
            Case "CountryMade".ToUpper
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        Dim strQuery As String = ""
                        Dim sData As DataTable = Nothing
                        strQuery = "Select '' As iText, '' As Order1 From PickCode " &
                            "UNION " &
                            "Select [Text] As iText, Order1 From PickCode Where PickCode = 29"
                        sData = ClsDLDataManager.getTable(strQuery, True, False)
                        columnDropdown.DataSource = sData
                        columnDropdown.DisplayMember = "iText"
                        columnDropdown.ValueMember = "Order1"
                    Case Else

                End Select

            Case "REASONFORNONDEDUCTION"
                ' The cases are tested in order, so Is > 2011 is reached only by 2012. For
                ' example, 2012 gets seven codes, 2010 or 2011 gets six, and 2009 gets three.
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        ' From 2013 a form code other than these four leaves the dropdown with no
                        ' items.
                        Select Case gCurrentFormCode
                            Case "24Q"
                                columnDropdown.DataSource = New Object() {"", "A", "B", "C"}
                            Case "26Q"
                                columnDropdown.DataSource = New Object() {"", "A", "B", "C", "S", "T", "Y", "Z"}
                            Case "27Q"
                                columnDropdown.DataSource = New Object() {"", "A", "B", "C", "S"}
                            Case "27EQ"
                                ' For 27EQ, code C is added from 2017 onward.
                                If gCurrentFinyear >= 2017 Then
                                    columnDropdown.DataSource = New Object() {"", "A", "B", "C"}
                                Else
                                    columnDropdown.DataSource = New Object() {"", "A", "B"}
                                End If
                        End Select
                    Case Is > 2011
                        columnDropdown.DataSource = New Object() {"", "A", "B", "C", "S", "T", "Y"}
                    Case 2010, 2011
                        columnDropdown.DataSource = New Object() {"", "A", "B", "C", "T", "Y"}
                    Case Else
                        columnDropdown.DataSource = New Object() {"", "A", "B"}
                End Select
        End Select
        ' DropDownList limits input to listed items, with no free typing. FieldName then binds the
        ' column to the source field.
        columnDropdown.DropDownStyle = RadDropDownStyle.DropDownList
        columnDropdown.FieldName = DataPropertyName
        Return columnDropdown
    End Function
    ''' <summary>
    ''' Builds a short-date column. Of the parameters, only HeaderText, the pattern kept in Tag,
    ''' FieldName and Width are applied.
    ''' </summary>
    Private Function CreateDateColumn(ByVal HeaderText As String,
                  ByVal DataPropertyName As String,
                  ByVal MaxInputLength As Integer,
                  Optional ByVal ValueType As Type = Nothing,
                  Optional ByVal isReadOnly As Boolean = False,
                  Optional ByVal Width As Integer = -1,
                  Optional ByVal pattern As String = "",
                    Optional ByVal isNumber As Boolean = False, Optional ByVal isvisible As Boolean = True) As GridViewDateTimeColumn
        Dim column As New Telerik.WinControls.UI.GridViewDateTimeColumn

        ' The shorthand "float" is replaced by a regex that accepts only digits and commas. Option
        ' Compare Text makes "Float" or "FLOAT" match too.
        If pattern.ToUpper = "float" Then
            pattern = "^([0-9]|[,])*$"
        End If
        column.HeaderText = HeaderText
        column.CustomFormat = "d"
        column.FormatString = "{0:d}"

        column.Tag = pattern
        ' An empty field name leaves the column unbound.
        If DataPropertyName.Length > 0 Then
            column.FieldName = DataPropertyName
        End If
        ' -1 is the sentinel for keeping the grid's default width.
        If Not Width = -1 Then
            column.Width = Width
        End If
        Return column
    End Function
    ''' <summary>
    ''' Builds a checkbox column with the same pattern-in-Tag, optional binding and optional width
    ''' handling as the date column.
    ''' </summary>
    Private Function CreateCheckColumn(ByVal HeaderText As String,
                  ByVal DataPropertyName As String,
                  ByVal MaxInputLength As Integer,
                  Optional ByVal ValueType As Type = Nothing,
                  Optional ByVal isReadOnly As Boolean = False,
                  Optional ByVal Width As Integer = -1,
                  Optional ByVal pattern As String = "",
                   Optional ByVal isNumber As Boolean = False, Optional ByVal isvisible As Boolean = True) As GridViewCheckBoxColumn
        Dim column As New Telerik.WinControls.UI.GridViewCheckBoxColumn

        If pattern.ToUpper = "float" Then
            pattern = "^([0-9]|[,])*$"
        End If
        column.HeaderText = HeaderText

        column.Tag = pattern
        If DataPropertyName.Length > 0 Then
            column.FieldName = DataPropertyName
        End If
        If Not Width = -1 Then
            column.Width = Width
        End If
        Return column
    End Function
    ''' <summary>
    ''' Builds a decimal column that always shows two decimal places and hides the spin buttons.
    ''' </summary>
    Private Function CreateNumColumn(ByVal HeaderText As String,
                  ByVal DataPropertyName As String,
                  ByVal MaxInputLength As Integer,
                  Optional ByVal ValueType As Type = Nothing,
                  Optional ByVal isReadOnly As Boolean = False,
                  Optional ByVal Width As Integer = -1,
                  Optional ByVal pattern As String = "",
                    Optional ByVal isNumber As Boolean = False, Optional ByVal isvisible As Boolean = True) As GridViewDecimalColumn
        Dim column As New Telerik.WinControls.UI.GridViewDecimalColumn

        If pattern.ToUpper = "float" Then
            pattern = "^([0-9]|[,])*$"
        End If
        column.HeaderText = HeaderText

        column.Tag = pattern
        If DataPropertyName.Length > 0 Then
            column.FieldName = DataPropertyName
        End If
        If Not Width = -1 Then
            column.Width = Width
        End If
        column.DecimalPlaces = 2
        column.ShowUpDownButtons = False

        Return column
    End Function
    ''' <summary>
    ''' Builds a text column. Unlike the other factories, it also applies MaxLength, ReadOnly and
    ''' visibility.
    ''' </summary>
    Private Function createTextColumn(ByVal HeaderText As String,
                 ByVal DataPropertyName As String,
                 ByVal MaxInputLength As Integer,
                 Optional ByVal ValueType As Type = Nothing,
                 Optional ByVal isReadOnly As Boolean = False,
                 Optional ByVal Width As Integer = -1,
                 Optional ByVal pattern As String = "",
                   Optional ByVal isNumber As Boolean = False, Optional ByVal isvisible As Boolean = True) As GridViewTextBoxColumn
        Dim column As New Telerik.WinControls.UI.GridViewTextBoxColumn
        If pattern.ToUpper = "float" Then
            pattern = "^([0-9]|[,])*$"

        End If
        column.HeaderText = HeaderText

        ' A MaxInputLength of -1 leaves the column's default MaxLength unchanged.
        If Not MaxInputLength = -1 Then
            column.MaxLength = MaxInputLength
        End If
        column.ReadOnly = isReadOnly
        column.IsVisible = isvisible
        column.Tag = pattern
        If DataPropertyName.Length > 0 Then
            column.FieldName = DataPropertyName
        End If
        If Not Width = -1 Then
            column.Width = Width
        End If
        Return column
    End Function
End Class

' Builds the column layout of an Excel import grid and creates the typed Telerik grid columns it
' uses. On load, Load_Form picks a grid-building routine from the import type and the global
' financial year. The column factories below turn a header, a field name and options into text,
' decimal, date, check box or drop-down columns. Drop-down lists are chosen by field name and may
' depend on the global form code and year, so those globals must be set before columns are built.
' Option Compare Text makes the = and Select Case string tests in this file ignore case.
Option Compare Text

Imports GenricClass
Imports DataAccessLayer
Imports Telerik.WinControls.Data
Imports System.Web.UI

Partial Public Class FrmImportExcel
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The form is disposed as it closes, so each import needs a new instance.
    ''' </summary>
    Private Sub FrmImportExcel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The background image is applied before the grid is built.
    ''' </summary>
    Private Sub FrmImportExcel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Load_Form()
    End Sub

    ''' <summary>
    ''' Resets the edit mode, hides the export button, refreshes the states list and records the
    ''' upper-cased import type in templateType. It then builds the grid for that type and year. Any
    ''' exception is passed to getErrorMsg, so a failed layout does not close the form. For example,
    ''' type "Salary" gives "SALARY": year 2021 uses the 2020 grid, 2019 (greater than 2017) uses
    ''' the 2018 salary grid, 2016 uses the 2013 grid, and 2012 falls through to
    ''' loadOrganisationGrid.
    ''' </summary>
    Public Sub Load_Form()
        eMode = False
        btnExportexcel.Visible = False
        frmGuruji.UpdateStatesList()
        templateType = sImpType.ToUpper()
        Try

            ' Years from 2013 onward are split by import type. Earlier years all use the original
            ' layout.
            Select Case gCurrentFinyear
                Case Is >= 2013
                    Select Case sImpType.ToUpper
                        Case "DEDUCTEE15G", "DEDUCTEE15H", "FORM 15GH", "FORM 15GH DETAIL"
                            loadIncomeForm15GHGrid()
                        Case "DEDUCTEE", "OTHERS", "DEDUCTIONS VIA 80C,80CCC,80CCD", "DEDUCTIONS OTHER VIA", "LANDLORD DETAILS", "LENDER DETAILS", "SUPERANNUATION FUND", "PERQUISITES"
                            loadOrganisationGrid2013()
                        Case "SALARY", "ALLOWANCES"
                            If gCurrentFinyear >= 2020 Then
                                loadOrganisationGrid2020()
                            Else
                                If gCurrentFinyear > 2017 Then
                                    loadOrganisationSalaryGrid2018()
                                Else
                                    templateType = sImpType.ToUpper
                                    loadOrganisationGrid2013()
                                End If
                            End If
                        ' The global form code is set to 24Q before the grid is built, and it
                        ' stays set after this call.
                        Case "ANNEXUREII"
                            gCurrentFormCode = "24Q"
                            loadOrganisationGrid2020()
                        Case "FDUSERSDATA"
                            loadOrganisationGrid2013()
                        ' Unlisted types get the 2013 grid. The TotalValueofPurchase column stays
                        ' visible only for the Deposit type or for form code 27EQ.
                        Case Else
                            loadOrganisationGrid2013()
                            If sImpType.ToUpper <> "Deposit".ToUpper Then
                                If gCurrentFormCode <> "27EQ" Then
                                    dgv.Columns("TotalValueofPurchase").IsVisible = False
                                End If
                            End If
                    End Select
                Case Else
                    loadOrganisationGrid()
            End Select
            ' The window size is set after the grid is built, whichever layout was chosen.
            Me.Size = New System.Drawing.Size(941, 401)
        Catch ex As Exception
            getErrorMsg()
        End Try

    End Sub

    ''' <summary>
    ''' Creates a drop-down column for the 15G/15H grid. Its item list is chosen by the upper-cased
    ''' field name. A leading "" item lets the Section, Form Type, assessment and year cells stay
    ''' blank. Gender and Residential Status have no blank item, so a value must be picked. An
    ''' unmatched field name leaves the column with no item source.
    ''' </summary>
    Private Function createComboBoxColumnForm15GH(ByVal HeaderText As String, ByVal DataPropertyName As String, ByVal DropDownWidth As Integer, _
                                        ByVal ValueType As System.Type, Optional ByVal isNumber As Boolean = False) As Telerik.WinControls.UI.GridViewComboBoxColumn
        Dim otxtColumn As New Telerik.WinControls.UI.GridViewComboBoxColumn
        otxtColumn.HeaderText = HeaderText
        Select Case DataPropertyName.ToUpper
            Case "Section".ToUpper
                otxtColumn.DataSource = New Object() {"", "192A", "193", "194", "194A", "194DA", "194EE", "194I", "194K", "194O", "194Q"}
            Case "Form Type".ToUpper
                otxtColumn.DataSource = New Object() {"", "15G", "15H"}
            Case "Whether assessed to tax".ToUpper
                otxtColumn.DataSource = New Object() {"", "Yes", "No"}
            Case "If yes latest assessment year".ToUpper
                otxtColumn.DataSource = New Object() {"", "2015-16", "2016-17", "2017-18", "2018-19", "2019-20", "2020-21", "2021-22", "2022-23", "2023-24", "2024-25", "2025-26"}
            Case "STATE".ToUpper
                ' State and status items come from shared fill helpers that populate the column
                ' directly.
                StateData.FillState(otxtColumn)
            Case "GENDER".ToUpper
                otxtColumn.DataSource = New Object() {"Male", "Female"}
            Case "STATUS".ToUpper
                R15GHType.FillRecptType15GH(otxtColumn)
            Case "Residential Status".ToUpper
                otxtColumn.DataSource = New Object() {"Resident", "Non Resident", "Resident but not Ordinarily resident"}
            Case Else

        End Select

        ' DropDownList style allows only listed items to be entered in the cell. FieldName binds
        ' the column to the data field of the same name.
        otxtColumn.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        otxtColumn.FieldName = DataPropertyName
        Return otxtColumn
    End Function

    ''' <summary>
    ''' Creates a drop-down column for the deduction grids. Both sides of each test are upper-case,
    ''' or are compared case-insensitively under Option Compare Text. Several lists depend on the
    ''' global form code and financial year, so those must already hold the current return's values.
    ''' </summary>
    Private Function createComboBoxColumn(ByVal HeaderText As String, ByVal DataPropertyName As String, ByVal DropDownWidth As Integer, _
                                         ByVal ValueType As System.Type, Optional ByVal isNumber As Boolean = False) As Telerik.WinControls.UI.GridViewComboBoxColumn
        Dim otxtColumn As New Telerik.WinControls.UI.GridViewComboBoxColumn
        otxtColumn.HeaderText = HeaderText
        Select Case DataPropertyName.ToUpper
            Case "Minor Head".ToUpper
                otxtColumn.DataSource = New Object() {200, 400}

            Case "STATE"
                StateData.FillState(otxtColumn)
            Case "GENDER"
                otxtColumn.DataSource = New Object() {"Male", "Female"}
            Case "RECPTTYPE"
                RType.FillRecptType(otxtColumn)
            Case "DEDUCTEECODE"
                ' The deductee codes are loaded for the organisation stored in settings.
                fillDeducteeCode(My.Settings.gCurrentOrgID, otxtColumn)
            Case "SECTIONCODE", "SECTION CODE"
                Dim sec As New Section
                ' The section list is filtered by the current form code and year.
                sec.FillSection(otxtColumn, gCurrentFormCode, gCurrentFinyear, 0)
            Case "IsResident".ToUpper
                otxtColumn.DataSource = New Object() {"Yes", "No"}

            Case "TDSDTAARate".ToUpper
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        otxtColumn.DataSource = New String() {"", "A", "B"}
                    Case Else
                End Select
            ' The list is read from the PickCode table. UNION adds a blank row with an empty
            ' Order1, so the cell can be cleared. For 27Q before 2026, only the Order1 values
            ' listed in the query are offered. From 2026 onward, rows are filtered by SysCode and
            ' sorted by Order1.
            Case "NatureofRemittance".ToUpper
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        Dim Query As String = ""
                        Dim Dt As DataTable = Nothing
                        If gCurrentFormCode = "27Q" Then
                            If gCurrentFinyear >= 2026 Then
                                Query = "Select '' As iText, '' As Order1 From PickCode UNION Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND SysCode=2026 ORDER BY Order1"
                            Else
                                Query = "Select '' As iText, '' As Order1 From PickCode UNION Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND Order1 In (11, 16, 21, 27, 28, 31, 37, 49, 52, 63, 64, 99)"
                            End If
                        Else
                            If gCurrentFinyear >= 2026 Then
                                Query = "Select '' As iText, '' As Order1 From PickCode UNION Select [Text] As iText, Order1 From PickCode Where PickCode = 24 AND SysCode=2026 ORDER BY Order1"
                            Else
                                Query = "Select '' As iText, '' As Order1 From PickCode UNION Select [Text] As iText, Order1 From PickCode Where PickCode = 24"
                            End If
                        End If
                        Dt = ClsDLDataManager.getTable(Query, True, False)
                        ' Cells store Order1 as the value and show the matching text.
                        otxtColumn.DataSource = Dt
                        otxtColumn.DisplayMember = "iText"
                        otxtColumn.ValueMember = "Order1"

                    Case Else
                End Select
            Case "CountryMade".ToUpper
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        Dim Query As String = ""
                        Dim Dt As DataTable = Nothing
                        ' The same blank-row UNION is used as for NatureofRemittance, but with a
                        ' different PickCode.
                        Query = "Select '' As iText, '' As Order1 From PickCode UNION Select [Text] As iText, Order1 From PickCode Where PickCode = 29"

                        Dt = ClsDLDataManager.getTable(Query, True, False)
                        otxtColumn.DataSource = Dt
                        otxtColumn.DisplayMember = "iText"
                        otxtColumn.ValueMember = "Order1"

                    Case Else
                End Select

            ' The codes depend on the year and form code. From 2013 onward the list is chosen by
            ' form, and a form code outside the four listed leaves the column without items. In
            ' 27EQ, C is added from 2017 onward. The year bands are tested in order: 2012 fails
            ' ">= 2013" and matches "> 2011", giving seven codes. 2010 or 2011 gives six codes,
            ' and anything earlier gives only A and B.
            Case "REASONFORNONDEDUCTION"
                Select Case gCurrentFinyear
                    Case Is >= 2013
                        Select Case gCurrentFormCode
                            Case "24Q"
                                otxtColumn.DataSource = New Object() {"", "A", "B", "C"}
                            Case "26Q"
                                otxtColumn.DataSource = New Object() {"", "A", "B", "C", "S", "T", "Y", "Z"}
                            Case "27Q"
                                otxtColumn.DataSource = New Object() {"", "A", "B", "C", "S"}
                            Case "27EQ"
                                If gCurrentFinyear >= 2017 Then
                                    otxtColumn.DataSource = New Object() {"", "A", "B", "C"}
                                Else
                                    otxtColumn.DataSource = New Object() {"", "A", "B"}
                                End If

                        End Select
                    Case Is > 2011
                        otxtColumn.DataSource = New Object() {"", "A", "B", "C", "S", "T", "Y"}
                    Case 2010, 2011
                        otxtColumn.DataSource = New Object() {"", "A", "B", "C", "T", "Y"}
                    Case Else
                        otxtColumn.DataSource = New Object() {"", "A", "B"}
                End Select
            ' Before 2017 this column and PermanentEstablishment get no items.
            Case "IsDeducteeResident".ToUpper
                Select Case gCurrentFinyear
                    Case Is >= 2017
                        otxtColumn.DataSource = New Object() {"Non-resident", "Resident"}
                    Case Else

                End Select
            Case "PermanentEstablishment".ToUpper
                Select Case gCurrentFinyear
                    Case Is >= 2017
                        otxtColumn.DataSource = New Object() {"Y", "N"}
                    Case Else

                End Select
            ' Perquisite and exempt-section lists come from data-layer tables. The name is both
            ' shown and stored, so cells hold the name text.
            Case "PerquisitesName".ToUpper
                Dim dt As DataTable = Nothing
                dt = ClsDLDataManager.PerquisiteNameDS()
                otxtColumn.DataSource = dt
                otxtColumn.DisplayMember = "PerquisitesName"
                otxtColumn.ValueMember = "PerquisitesName"

            Case "Exemptsection".ToUpper
                Dim dt As DataTable = Nothing
                dt = ClsDLDataManager.ExemptSectionDS()
                otxtColumn.DataSource = dt
                otxtColumn.DisplayMember = "ExemptSectionName"
                otxtColumn.ValueMember = "ExemptSectionName"

        End Select
        otxtColumn.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        otxtColumn.FieldName = DataPropertyName
        Return otxtColumn
    End Function

    ''' <summary>
    ''' Creates a date column shown in the current culture's short date format. The pattern is kept
    ''' in Tag. Passing "float" replaces it with a regex that accepts only digits and commas,
    ''' including an empty value. An empty field name leaves the column unbound. A Width of -1 keeps
    ''' the default width.
    ''' </summary>
    Private Function CreateDateColumn(ByVal HeaderText As String, ByVal DataPropertyName As String, ByVal MaxInputLength As Integer, _
                                   Optional ByVal ValueType As System.Type = Nothing, Optional ByVal isReadOnly As Boolean = False, Optional ByVal Width As Integer = -1, _
                                  Optional ByVal pattern As String = "", Optional ByVal isNumber As Boolean = False, Optional ByVal isvisible As Boolean = True) As Telerik.WinControls.UI.GridViewDateTimeColumn
        Dim otxtColumn As New Telerik.WinControls.UI.GridViewDateTimeColumn()
        ' Under Option Compare Text, the upper-cased input still matches "float", so any casing of
        ' the word is accepted.
        If pattern.ToUpper = "float" Then
            pattern = "^([0-9]|[,])*$"
        End If
        otxtColumn.HeaderText = HeaderText
        otxtColumn.CustomFormat = "d"
        otxtColumn.FormatString = "{0:d}"
        otxtColumn.Tag = pattern
        If DataPropertyName.Length > 0 Then otxtColumn.FieldName = DataPropertyName
        If Width <> -1 Then otxtColumn.Width = Width
        Return otxtColumn
    End Function

    ''' <summary>
    ''' Creates a check box column. Tag, binding and width are handled in the same way as the date
    ''' column.
    ''' </summary>
    Private Function CreateCheckColumn(ByVal HeaderText As String, ByVal DataPropertyName As String, ByVal MaxInputLength As Integer, _
                                Optional ByVal ValueType As System.Type = Nothing, Optional ByVal isReadOnly As Boolean = False, Optional ByVal Width As Integer = -1, _
                                 Optional ByVal pattern As String = "", Optional ByVal isNumber As Boolean = False, Optional ByVal isvisible As Boolean = True) As Telerik.WinControls.UI.GridViewCheckBoxColumn
        Dim otxtColumn As New Telerik.WinControls.UI.GridViewCheckBoxColumn
        If pattern.ToUpper = "float" Then
            pattern = "^([0-9]|[,])*$"
        End If
        otxtColumn.HeaderText = HeaderText
        otxtColumn.Tag = pattern
        If DataPropertyName.Length > 0 Then otxtColumn.FieldName = DataPropertyName
        If Width <> -1 Then otxtColumn.Width = Width
        Return otxtColumn
    End Function

    ''' <summary>
    ''' Creates a decimal column that shows two decimal places and has no spin buttons. The pattern,
    ''' binding and width are handled as in the other factories.
    ''' </summary>
    Private Function CreateNumColumn(ByVal HeaderText As String, ByVal DataPropertyName As String, ByVal MaxInputLength As Integer, _
                           Optional ByVal ValueType As System.Type = Nothing, Optional ByVal isReadOnly As Boolean = False, Optional ByVal Width As Integer = -1, _
                            Optional ByVal pattern As String = "", Optional ByVal isNumber As Boolean = False, Optional ByVal isvisible As Boolean = True) As Telerik.WinControls.UI.GridViewDecimalColumn
        Dim otxtColumn As New Telerik.WinControls.UI.GridViewDecimalColumn
        If pattern.ToUpper = "float" Then
            pattern = "^([0-9]|[,])*$"
        End If
        otxtColumn.HeaderText = HeaderText
        otxtColumn.Tag = pattern
        If DataPropertyName.Length > 0 Then otxtColumn.FieldName = DataPropertyName
        If Width <> -1 Then otxtColumn.Width = Width
        otxtColumn.DecimalPlaces = 2
        otxtColumn.ShowUpDownButtons = False
        Return otxtColumn
    End Function

    ''' <summary>
    ''' Creates a text column. A MaxInputLength of -1 leaves the length limit at its default, and
    ''' any other value caps the input length. The pattern, binding and width follow the same rules
    ''' as the other column factories.
    ''' </summary>
    Private Function createTextColumn(ByVal HeaderText As String, ByVal DataPropertyName As String, ByVal MaxInputLength As Integer, _
                                      Optional ByVal ValueType As System.Type = Nothing, Optional ByVal isReadOnly As Boolean = False, Optional ByVal Width As Integer = -1, _
                                       Optional ByVal pattern As String = "", Optional ByVal isNumber As Boolean = False, Optional ByVal isvisible As Boolean = True) As Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim otxtColumn As New Telerik.WinControls.UI.GridViewTextBoxColumn
        If pattern.ToUpper = "float" Then
            pattern = "^([0-9]|[,])*$"
        End If
        otxtColumn.HeaderText = HeaderText
        If MaxInputLength <> -1 Then otxtColumn.MaxLength = MaxInputLength
        otxtColumn.Tag = pattern
        If DataPropertyName.Length > 0 Then otxtColumn.FieldName = DataPropertyName
        If Width <> -1 Then otxtColumn.Width = Width
        Return otxtColumn
    End Function
End Class

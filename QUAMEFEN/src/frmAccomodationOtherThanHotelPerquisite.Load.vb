' Sets up the form for entering month-by-month accommodation perquisite figures: on load it picks
' the layout, fills the city-population dropdowns and the saved values, and adds an Enter-key
' shortcut that copies one month's entry into the later months. The focus handler records which
' control was last focused, and the key handler uses that name to find the matching controls for
' months after it. Text comparison is case-insensitive for the whole file, so tests such as
' EmployerType = "Govt" also match "govt" or "GOVT".
Option Compare Text
Imports System.Text.RegularExpressions
Imports DataAccessLayer
Partial Public Class frmAccomodationOtherThanHotelPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs the layout choice first, then the data load. The per-month dropdowns and values are
    ''' filled only when IfCheckedAllPerfomed is False, and the form is re-enabled on every path.
    ''' </summary>
    Private Sub frmPerquisiteAccomoOtherThanHotel_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)

        Dim dt As DataTable
        ' The older single panel is shown for government employers or any year before 2024.
        ' Otherwise the new panel stays visible and its first-year list is rebuilt from scratch,
        ' so repeated loads do not duplicate entries.
        If EmployerType = "Govt" Or gCurrentFinyear < 2024 Then
            pnlAccom.Visible = False
            pnlAccomOld.Location = New System.Drawing.Point(0, 5)
        Else
            ddlFirstFinYear.Items.Clear()
            ' Lists one entry per year from 2023 up to the year before the current one, each
            ' ending in the current year's last two digits. For example, gCurrentFinyear = 2025
            ' gives "2023-25" and "2024-25". The else branch only runs for 2024 or later, so the
            ' list is never empty here.
            For i As Integer = 2023 To gCurrentFinyear - 1
                ddlFirstFinYear.Items.Add(i & "-" & Convert.ToString(gCurrentFinyear).Substring(2))
            Next
        End If
        ' Single quotes in the salary id are doubled before being placed inside the quoted SQL
        ' literal.
        Dim strSql As String = "SELECT * FROM ScheduleSSalaryDetail WHERE ScheduleSId='" & Replace(CStr(SalaryObject.Salaryid), "'", "''") & "'"
        dt = ClsDLDataManager.getTable(strSql, True, False)
        ' KeyPreview is switched on only inside this block, so when the flag is True the
        ' form-level KeyDown handler does not see keys before the focused control does.
        If IfCheckedAllPerfomed = False Then
            Me.KeyPreview = True
            If dt.Rows.Count > 0 Then
                If EmployerType <> "Govt" Then
                    ' The select passed here uses WHERE 1=2, which matches no rows, so only the
                    ' table's column layout comes from it while the in-memory
                    ' PerquisiteAccomodationOtherThanHotel table is handed over for saving.
                    ClsDLDataManager.SaveDT(AccomoOtherThanHotelPerquisiteDetails.DSPerquisiteAccomoOtherThanHotel.Tables("PerquisiteAccomodationOtherThanHotel"), "SELECT * FROM PerquisiteAccomodationOtherThanHotel WHERE 1=2", "")
                    ' Called once per month number, 1 through 12, for the current salary id.
                    For i As Integer = 1 To 12
                        Call ClsDLDataManager.GetTaxableAllowances(SalaryObject.Salaryid, i)
                    Next
                End If
            End If

            ' For government employers the employer checkboxes, city dropdowns, compute buttons
            ' and automatic option are hidden. The remaining columns are then moved left into the
            ' freed space, so any new per-month control needs its own position set here as well.
            If EmployerType = "Govt" Then
                Label6.Text = "Licence fees"
                Label3.Visible = False
                Label5.Visible = False
                Label6.Location = New System.Drawing.Point(246, 11)
                Label4.Location = New System.Drawing.Point(87, 11)
                Label23.Location = New System.Drawing.Point(125, 398)
                chkIsEmployer1.Visible = False
                chkIsEmployer2.Visible = False
                chkIsEmployer3.Visible = False
                chkIsEmployer4.Visible = False
                chkIsEmployer5.Visible = False
                chkIsEmployer6.Visible = False
                chkIsEmployer7.Visible = False
                chkIsEmployer8.Visible = False
                chkIsEmployer9.Visible = False
                chkIsEmployer10.Visible = False
                chkIsEmployer11.Visible = False
                chkIsEmployer12.Visible = False
                ddCityPopulation1.Visible = False
                ddCityPopulation2.Visible = False
                ddCityPopulation3.Visible = False
                ddCityPopulation4.Visible = False
                ddCityPopulation5.Visible = False
                ddCityPopulation6.Visible = False
                ddCityPopulation7.Visible = False
                ddCityPopulation8.Visible = False
                ddCityPopulation9.Visible = False
                ddCityPopulation10.Visible = False
                ddCityPopulation11.Visible = False
                ddCityPopulation12.Visible = False

                ' Row y-positions step by roughly 27 pixels from month 1 to month 12. The totals
                ' row sits at y = 390 below month 12.
                chkIfFunished1.Location = New System.Drawing.Point(130, 68)
                chkIfFunished2.Location = New System.Drawing.Point(130, 96)
                chkIfFunished3.Location = New System.Drawing.Point(130, 124)
                chkIfFunished4.Location = New System.Drawing.Point(130, 151)
                chkIfFunished5.Location = New System.Drawing.Point(130, 178)
                chkIfFunished6.Location = New System.Drawing.Point(130, 205)
                chkIfFunished7.Location = New System.Drawing.Point(130, 232)
                chkIfFunished8.Location = New System.Drawing.Point(130, 258)
                chkIfFunished9.Location = New System.Drawing.Point(130, 285)
                chkIfFunished10.Location = New System.Drawing.Point(130, 312)
                chkIfFunished11.Location = New System.Drawing.Point(130, 340)
                chkIfFunished12.Location = New System.Drawing.Point(130, 367)

                txtSalary1.Location = New System.Drawing.Point(219, 65)
                txtSalary2.Location = New System.Drawing.Point(219, 92)
                txtSalary3.Location = New System.Drawing.Point(219, 120)
                txtSalary4.Location = New System.Drawing.Point(219, 147)
                txtSalary5.Location = New System.Drawing.Point(219, 174)
                txtSalary6.Location = New System.Drawing.Point(219, 201)
                txtSalary7.Location = New System.Drawing.Point(219, 228)
                txtSalary8.Location = New System.Drawing.Point(219, 254)
                txtSalary9.Location = New System.Drawing.Point(219, 281)
                txtSalary10.Location = New System.Drawing.Point(219, 308)
                txtSalary11.Location = New System.Drawing.Point(219, 336)
                txtSalary12.Location = New System.Drawing.Point(219, 363)
                txtTotalSalary.Location = New System.Drawing.Point(219, 390)
                Label18.Location = New System.Drawing.Point(376, 11)
                txtRent1.Location = New System.Drawing.Point(380, 65)
                txtRent2.Location = New System.Drawing.Point(380, 92)
                txtRent3.Location = New System.Drawing.Point(380, 120)
                txtRent4.Location = New System.Drawing.Point(380, 147)
                txtRent5.Location = New System.Drawing.Point(380, 174)
                txtRent6.Location = New System.Drawing.Point(380, 201)
                txtRent7.Location = New System.Drawing.Point(380, 228)
                txtRent8.Location = New System.Drawing.Point(380, 254)
                txtRent9.Location = New System.Drawing.Point(380, 281)
                txtRent10.Location = New System.Drawing.Point(380, 308)
                txtRent11.Location = New System.Drawing.Point(380, 336)
                txtRent12.Location = New System.Drawing.Point(380, 363)
                txtTotalRent.Location = New System.Drawing.Point(380, 390)
                Label19.Location = New System.Drawing.Point(560, 11)
                txtFurniture1.Location = New System.Drawing.Point(560, 65)
                txtFurniture2.Location = New System.Drawing.Point(560, 92)
                txtFurniture3.Location = New System.Drawing.Point(560, 120)
                txtFurniture4.Location = New System.Drawing.Point(560, 147)
                txtFurniture5.Location = New System.Drawing.Point(560, 174)
                txtFurniture6.Location = New System.Drawing.Point(560, 201)
                txtFurniture7.Location = New System.Drawing.Point(560, 228)
                txtFurniture8.Location = New System.Drawing.Point(560, 254)
                txtFurniture9.Location = New System.Drawing.Point(560, 281)
                txtFurniture10.Location = New System.Drawing.Point(560, 308)
                txtFurniture11.Location = New System.Drawing.Point(560, 336)
                txtFurniture12.Location = New System.Drawing.Point(560, 363)
                txtTotalCost.Location = New System.Drawing.Point(560, 390)
                Label20.Location = New System.Drawing.Point(735, 11)
                txtHireCharge1.Location = New System.Drawing.Point(730, 65)
                txtHireCharge2.Location = New System.Drawing.Point(730, 92)
                txtHireCharge3.Location = New System.Drawing.Point(730, 120)
                txtHireCharge4.Location = New System.Drawing.Point(730, 147)
                txtHireCharge5.Location = New System.Drawing.Point(730, 174)
                txtHireCharge6.Location = New System.Drawing.Point(730, 201)
                txtHireCharge7.Location = New System.Drawing.Point(730, 228)
                txtHireCharge8.Location = New System.Drawing.Point(730, 254)
                txtHireCharge9.Location = New System.Drawing.Point(730, 281)
                txtHireCharge10.Location = New System.Drawing.Point(730, 308)
                txtHireCharge11.Location = New System.Drawing.Point(730, 336)
                txtHireCharge12.Location = New System.Drawing.Point(730, 363)
                txtTotalHireCharges.Location = New System.Drawing.Point(730, 390)
                Label21.Location = New System.Drawing.Point(895, 11)
                txtAmoRec1.Location = New System.Drawing.Point(895, 65)
                txtAmoRec2.Location = New System.Drawing.Point(895, 92)
                txtAmoRec3.Location = New System.Drawing.Point(895, 120)
                txtAmoRec4.Location = New System.Drawing.Point(895, 147)
                txtAmoRec5.Location = New System.Drawing.Point(895, 174)
                txtAmoRec6.Location = New System.Drawing.Point(895, 201)
                txtAmoRec7.Location = New System.Drawing.Point(895, 228)
                txtAmoRec8.Location = New System.Drawing.Point(895, 254)
                txtAmoRec9.Location = New System.Drawing.Point(895, 281)
                txtAmoRec10.Location = New System.Drawing.Point(895, 308)
                txtAmoRec11.Location = New System.Drawing.Point(895, 336)
                txtAmoRec12.Location = New System.Drawing.Point(895, 363)
                txtTotalAmountRecovered.Location = New System.Drawing.Point(895, 390)
                btnComp1.Visible = False
                btnComp2.Visible = False
                btnComp3.Visible = False
                btnComp4.Visible = False
                btnComp5.Visible = False
                btnComp6.Visible = False
                btnComp7.Visible = False
                btnComp8.Visible = False
                btnComp9.Visible = False
                btnComp10.Visible = False
                btnComp11.Visible = False
                btnComp12.Visible = False
                ' Unchecked before being hidden, so a government layout never carries the
                ' automatic option into the fill that follows.
                Me.chkIsRFAAuto.Checked = False
                Me.chkIsRFAAuto.Visible = False

            End If
            ' IsFormLoaded stays False while the dropdowns are bound and the saved values are
            ' written, and becomes True only after both calls return. Dropdowns must be bound
            ' first so the fill has their items to select from.
            IsFormLoaded = False
            Call CityPopulationFillerFunc()
            Call AccomoOtherThanHotelPerquisiteFill(sender, e, IsYearly)
            IsFormLoaded = True
            Me.Enabled = True
        End If
        ' Re-enables the form even when the load block above was skipped.
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Shared handler for every per-month control, including the perquisite value boxes. It keeps
    ''' the focused control's name so the Enter-key logic can locate it and its siblings by name.
    ''' </summary>
    Private Sub txtTaxResearch1_GotFocus(sender As Object, e As EventArgs) Handles chkIfFunished12.GotFocus, chkIfFunished11.GotFocus, chkIfFunished10.GotFocus, chkIfFunished9.GotFocus, chkIfFunished8.GotFocus, chkIfFunished7.GotFocus, chkIfFunished6.GotFocus, chkIfFunished5.GotFocus, chkIfFunished4.GotFocus, chkIfFunished3.GotFocus, chkIfFunished2.GotFocus, chkIfFunished1.GotFocus, chkIsEmployer12.GotFocus, chkIsEmployer11.GotFocus, chkIsEmployer10.GotFocus, chkIsEmployer9.GotFocus, chkIsEmployer8.GotFocus, chkIsEmployer7.GotFocus, chkIsEmployer6.GotFocus, chkIsEmployer5.GotFocus, chkIsEmployer4.GotFocus, chkIsEmployer3.GotFocus, chkIsEmployer2.GotFocus, chkIsEmployer1.GotFocus, ddCityPopulation12.GotFocus, ddCityPopulation11.GotFocus, ddCityPopulation10.GotFocus, ddCityPopulation9.GotFocus, ddCityPopulation8.GotFocus, ddCityPopulation7.GotFocus, ddCityPopulation6.GotFocus, ddCityPopulation5.GotFocus, ddCityPopulation4.GotFocus, ddCityPopulation3.GotFocus, ddCityPopulation2.GotFocus, ddCityPopulation1.GotFocus, txtSalary12.GotFocus, txtSalary10.GotFocus, txtSalary9.GotFocus, txtSalary8.GotFocus, txtSalary7.GotFocus, txtSalary6.GotFocus, txtSalary5.GotFocus, txtSalary4.GotFocus, txtSalary3.GotFocus, txtSalary11.GotFocus, txtSalary2.GotFocus, txtSalary1.GotFocus, txtAmoRec12.GotFocus, txtHireCharge12.GotFocus, txtAmoRec1.GotFocus, txtAmoRec10.GotFocus, txtFurniture12.GotFocus, txtAmoRec9.GotFocus, txtHireCharge1.GotFocus, txtAmoRec8.GotFocus, txtHireCharge10.GotFocus, txtAmoRec7.GotFocus, txtFurniture1.GotFocus, txtAmoRec6.GotFocus, txtHireCharge9.GotFocus, txtAmoRec5.GotFocus, txtFurniture10.GotFocus, txtAmoRec4.GotFocus, txtHireCharge8.GotFocus, txtAmoRec3.GotFocus, txtRent12.GotFocus, txtAmoRec11.GotFocus, txtHireCharge7.GotFocus, txtAmoRec2.GotFocus, txtFurniture9.GotFocus, txtHireCharge6.GotFocus, txtRent1.GotFocus, txtHireCharge5.GotFocus, txtFurniture8.GotFocus, txtHireCharge4.GotFocus, txtRent10.GotFocus, txtHireCharge3.GotFocus, txtFurniture7.GotFocus, txtHireCharge11.GotFocus, txtHireCharge2.GotFocus, txtFurniture6.GotFocus, txtRent9.GotFocus, txtFurniture5.GotFocus, txtFurniture4.GotFocus, txtRent8.GotFocus, txtFurniture3.GotFocus, txtFurniture11.GotFocus, txtRent7.GotFocus, txtFurniture2.GotFocus, txtRent6.GotFocus, txtRent5.GotFocus, txtRent4.GotFocus, txtRent3.GotFocus, txtRent11.GotFocus, txtRent2.GotFocus, txtPerquisiteValue2.GotFocus, txtPerquisiteValue11.GotFocus, txtPerquisiteValue3.GotFocus, txtPerquisiteValue12.GotFocus, txtPerquisiteValue4.GotFocus, txtPerquisiteValue5.GotFocus, txtPerquisiteValue6.GotFocus, txtPerquisiteValue7.GotFocus, txtPerquisiteValue1.GotFocus, txtPerquisiteValue8.GotFocus, txtPerquisiteValue9.GotFocus, txtPerquisiteValue10.GotFocus
        SelectedTextBox = CType(sender, Object).name
    End Sub

    ''' <summary>
    ''' Escape (key code 27, Keys.Escape) closes the form. Enter copies the focused month's value
    ''' into every enabled Panel2 control that has the same name apart from its digits and a higher
    ''' month number. For example, with txtRent3 focused and showing 5000, pressing Enter writes
    ''' 5000 into the enabled boxes txtRent4 to txtRent12.
    ''' </summary>
    Private Sub frmPerquisiteAccomoOtherThanHotel_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = 27 Then Me.Close()
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            Dim obj As Control = Nothing
            ' Searches the whole control tree by name. A control is taken only when exactly one
            ' match is found.
            Dim findControl = CType(Me.Controls.Find(SelectedTextBox, True), Object)
            If findControl.Length = 1 Then
                obj = findControl(0)
            End If
            ' Ignores Enter unless focus is still inside the recorded control, so a stale name
            ' from an earlier focus does nothing.
            If Not obj.ContainsFocus Then Exit Sub
            ' Starts from the control's text, then overrides it by control type. Text boxes give
            ' their numeric text, dropdowns give their selected position, and checkboxes give a
            ' number.
            Dim objValue As Double = CheckNumericValue(obj.Text)
            If TypeOf obj Is Telerik.WinControls.UI.RadTextBox Then
                objValue = CheckNumericValue(CType(obj, Telerik.WinControls.UI.RadTextBox).Text)
            ElseIf TypeOf obj Is Telerik.WinControls.UI.RadDropDownList Then
                objValue = CType(obj, Telerik.WinControls.UI.RadDropDownList).SelectedIndex
            ElseIf TypeOf obj Is CheckBox Then
                ' CDbl of True is -1 and of False is 0. That is why the copy step below treats any
                ' nonzero value as checked.
                objValue = CDbl(CType(obj, CheckBox).Checked)
            End If
            Dim ObjName As String = ""
            Dim MonthValue As Integer = 0
            ' The month is the first run of digits in the name, and the base name is the name with
            ' all digits removed. For example, txtHireCharge11 gives month 11 and base
            ' txtHireCharge.
            Dim SelectedMonth As Integer = CType(Regex.Match(SelectedTextBox, "\d+").Value, Integer)
            Dim SelectedTextBoxWithoutDigit As String = Regex.Replace(SelectedTextBox, "\d+", "")

            For Each controlF As Control In Me.Panel2.Controls
                ObjName = Regex.Replace(controlF.Name, "\d+", "")
                ' Base names are compared in lower case. Totals such as txtTotalRent have a
                ' different base name, so they are never overwritten or parsed for a month.
                If ObjName.ToLower = SelectedTextBoxWithoutDigit.ToLower Then
                    MonthValue = CType(Regex.Match(controlF.Name, "\d+").Value, Integer)
                    ' The flag is set True for each later month below 12 and False for month 12 or
                    ' above, so its final value is whatever the last matching control visited in
                    ' Panel2 set.
                    If MonthValue > SelectedMonth Then
                        Me.IfCheckedAllPerfomed = True
                        If MonthValue >= 12 Then
                            Me.IfCheckedAllPerfomed = False
                        End If
                        ' Disabled controls keep their own values and are skipped.
                        If controlF.Enabled = True Then
                            If TypeOf controlF Is Telerik.WinControls.UI.RadTextBox Then
                                controlF.Text = objValue
                            ElseIf TypeOf controlF Is Telerik.WinControls.UI.RadDropDownList Then
                                ' Copies the index, not the value, so later dropdowns select the
                                ' same position in their own filtered list.
                                CType(controlF, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = objValue
                            ElseIf TypeOf obj Is CheckBox Then
                                CType(controlF, CheckBox).Checked = IIf(objValue = 0, False, True)
                            End If

                        End If
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Text that is not numeric becomes 0. For example, "abc" gives 0 and "12.5" gives 12.5, so
    ''' callers never get a conversion error from free-typed input.
    ''' </summary>
    Public Function CheckNumericValue(ByVal strValue) As Double
        CheckNumericValue = CDbl(IIf(IsNumeric(strValue), strValue, 0))
    End Function

    ''' <summary>
    ''' Only the exact words "Enabled" and "Disabled", in any letter case, change the box; any other
    ''' action leaves it as it was. DoEvents then processes pending window messages so the new state
    ''' and colour are painted at once.
    ''' </summary>
    Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Binds one month's dropdown to a filtered view of a copy of the shared table, so each
    ''' dropdown's filter leaves the source table and the other dropdowns untouched.
    ''' </summary>
    Public Sub FillDropdowns(obj As Telerik.WinControls.UI.RadDropDownList, dt As DataTable, month As Integer)
        Dim dv As DataView = New DataView(dt.Copy())
        ' Financial year 2023 splits by month: months 1 to 5 get IDs 0, 1, 2 and 3, and months 6
        ' to 12 get IDs 0, 4, 5 and 6. Years before 2023 always use the first set, and years after
        ' 2023 always use the second. For example, month 6 in 2023 lists IDs 0, 4, 5 and 6.
        If gCurrentFinyear = 2023 Then
            If month < 6 Then
                dv.RowFilter = "ID IN(0,1,2,3)"
            Else
                dv.RowFilter = "ID IN(0,4,5,6)"
            End If
        ElseIf gCurrentFinyear < 2023 Then
            dv.RowFilter = "ID IN(0,1,2,3)"
        End If
        If gCurrentFinyear > 2023 Then
            dv.RowFilter = "ID IN(0,4,5,6)"
        End If
        ' Items show the Name column and carry the ID column as their value. The width is fixed at
        ' 120 for the box and 200 for the open list.
        obj.DataSource = dv
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
        obj.Width = 120
        obj.DropDownListElement.DropDownWidth = 200
    End Sub
    ''' <summary>
    ''' Binds all twelve monthly dropdowns from the same source table, passing each one its month
    ''' number so the year-and-month filter in FillDropdowns applies per row.
    ''' </summary>
    Public Sub CityPopulationFillerFunc()
        Call FillDropdowns(ddCityPopulation1, AccomoOtherThanHotelPerquisiteDetails.CityPopulationFillerGetSet, 1)
        Call FillDropdowns(ddCityPopulation2, AccomoOtherThanHotelPerquisiteDetails.CityPopulationFillerGetSet, 2)
        Call FillDropdowns(ddCityPopulation3, AccomoOtherThanHotelPerquisiteDetails.CityPopulationFillerGetSet, 3)
        Call FillDropdowns(ddCityPopulation4, AccomoOtherThanHotelPerquisiteDetails.CityPopulationFillerGetSet, 4)
        Call FillDropdowns(ddCityPopulation5, AccomoOtherThanHotelPerquisiteDetails.CityPopulationFillerGetSet, 5)
        Call FillDropdowns(ddCityPopulation6, AccomoOtherThanHotelPerquisiteDetails.CityPopulationFillerGetSet, 6)
        Call FillDropdowns(ddCityPopulation7, AccomoOtherThanHotelPerquisiteDetails.CityPopulationFillerGetSet, 7)
        Call FillDropdowns(ddCityPopulation8, AccomoOtherThanHotelPerquisiteDetails.CityPopulationFillerGetSet, 8)
        Call FillDropdowns(ddCityPopulation9, AccomoOtherThanHotelPerquisiteDetails.CityPopulationFillerGetSet, 9)
        Call FillDropdowns(ddCityPopulation10, AccomoOtherThanHotelPerquisiteDetails.CityPopulationFillerGetSet, 10)
        Call FillDropdowns(ddCityPopulation11, AccomoOtherThanHotelPerquisiteDetails.CityPopulationFillerGetSet, 11)
        Call FillDropdowns(ddCityPopulation12, AccomoOtherThanHotelPerquisiteDetails.CityPopulationFillerGetSet, 12)
    End Sub
End Class

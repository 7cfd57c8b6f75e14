''' <summary>
''' One entry form for the salary items whose screens differ only in their ClsClient*Details2021
''' class, their input columns, their labels and their rule in ClsSalaryCalculation: the allowances
''' the salary screen opens from its Allowances tab (transport ... border area), the per-child
''' education and hostel details, and accommodation in a hotel. Each name the callers use
''' (frmTransportAllowance, frmChildEducationInfoAllowance, frmAccomodationHotelPerquisite ...) is a
''' small class at the end of this file that picks its kind.
''' Like frmHouseRentAllowance: an annual row (PeriodTypeID 0) or twelve monthly rows (1 = April ...
''' 12 = March), saved through SaveDT; the totals go to the summary row of the salary (or, for a
''' child, to its AllowanceChildren* row), from which frmSalary2021 reads them back.
''' </summary>
Public Class frmAllowanceDetail2021
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The kind picks everything that varies: the tables and columns in DescribeKind, the details
    ''' class in LoadDetails and the rule in Calculate. The last three kinds differ from the
    ''' allowances: the two child info kinds are keyed by one child's row instead of the salary, and
    ''' the hotel kind has its own five columns and perquisite tables.
    ''' </summary>
    Public Enum ItemKind
        Transport
        Conveyance
        Research
        Helper
        Uniform
        HillyArea
        TribalScheduledArea
        EmployeeTransport
        CompensatoryFieldArea
        CompensatoryModifiedFieldArea
        CounterInsurgency
        Underground
        HighAltitude
        HighlyActiveArea
        IslandDuty
        Daily
        BorderArea
        ChildEducationInfo
        ChildHostelInfo
        AccomodationHotel
    End Enum

    ''' <summary>One column of the grid: an input (Amount, Check, List) or a computed Output.</summary>
    Private Class GridColumn
        ''' <summary>
        ''' Header text placed above the column's controls.
        ''' </summary>
        Public Caption As String
        ''' <summary>
        ''' Column of the detail rows that holds the cell's value; an empty name means the value is
        ''' not stored and is worked out again when the form is filled.
        ''' </summary>
        Public DetailColumn As String
        ''' <summary>
        ''' Column of the summary row that receives this column's total on save; an empty name means
        ''' the total is not written.
        ''' </summary>
        Public SummaryColumn As String
        ''' <summary>
        ''' One of "Amount", "Check", "List" or "Output"; it picks the control, whether the cell
        ''' raises Cell_Changed and whether it gets a total box.
        ''' </summary>
        Public Type As String
        Public Sub New(ByVal Caption As String, ByVal DetailColumn As String, ByVal SummaryColumn As String, ByVal Type As String)
            Me.Caption = Caption : Me.DetailColumn = DetailColumn : Me.SummaryColumn = SummaryColumn : Me.Type = Type
        End Sub
    End Class

    ''' <summary>
    ''' Set once in the constructor; every later switch on the kind reads it.
    ''' </summary>
    Private ReadOnly Kind As ItemKind
    ''' <summary>
    ''' Gates Cell_Changed, so values written into controls by FillForm are not recomputed or copied
    ''' back into the rows while loading.
    ''' </summary>
    Private IsFormLoaded As Boolean = False
    ''' <summary>
    ''' Built when the form is created from the settings deductee and the current year; its Salaryid
    ''' drives the parent lookup and the summary update of the non-info kinds.
    ''' </summary>
    Private SalaryObject As New ClsDLSalaryDetails(My.Settings.G_DeducteeID, gCurrentFinyear, False)
    ''' <summary>Summary ID of the salary's item (or the child's row ID for the two info kinds).</summary>
    Public ParentRefID As String = ""
    ''' <summary>Number of children chosen on the calling screen (info kinds); the default of each row.</summary>
    Public NumberOfChildern As Integer = 0
    ''' <summary>
    ''' False until LoadDetails finds a stored annual row on the first load; SaveData later sets it
    ''' from the radio button before reloading.
    ''' </summary>
    Private IsYearly As Boolean = False
    ''' <summary>
    ''' Holds the annual row (PeriodTypeID 0), read by RowOf for grid row 0.
    ''' </summary>
    Private dtYear As DataTable
    ''' <summary>
    ''' Holds the monthly rows; RowOf maps grid row r to its row r - 1.
    ''' </summary>
    Private dtMonth As DataTable
    ''' <summary>
    ''' Choices for a List column, bound through its "Name" and "ID" columns; stays Nothing for
    ''' kinds without a list.
    ''' </summary>
    Private dtList As DataTable
    Private DetailTable As String = ""
    Private DetailKey As String = ""
    Private SummaryTable As String = ""
    ''' <summary>
    ''' Salary summaries are matched on ParentRefId with the salary id; DescribeKind switches this
    ''' to "ID" for the info kinds, whose summary row is the child's own row.
    ''' </summary>
    Private SummaryWhere As String = "ParentRefId"
    ''' <summary>
    ''' Flag set to 1 on save and to 0 on delete; the hotel kind uses IsPerquisiteComputed instead.
    ''' </summary>
    Private ComputedFlag As String = "IsAllowanceComputed"
    ''' <summary>
    ''' Order of the list is the order of the grid. Calculate relies on column 0 being the received
    ''' amount and column 1 being the extra input when it is not an Output.
    ''' </summary>
    Private Columns As New List(Of GridColumn)
    ''' <summary>
    ''' Declared with upper bound 12, so there are 13 rows: index 0 is the annual row and 1 to 12
    ''' are April to March, each holding one control per column.
    ''' </summary>
    Private Cells(12)() As Control
    Private PeriodLabels(12) As Label
    ''' <summary>
    ''' Entries stay Nothing for Check and List columns, which have no total; ShowTotals skips them.
    ''' </summary>
    Private TotalBoxes() As TextBox
    Private lblTotal As Label
    Private WithEvents RadioAnnually As RadioButton
    Private WithEvents RadioMonthly As RadioButton
    Private WithEvents btnSave As Button
    Private WithEvents btnSaveClose As Button
    Private WithEvents btnDelete As Button
    Private WithEvents btnCancel As Button

    ''' <summary>
    ''' Order matters: DescribeKind fixes the tables and columns, LoadDetails then loads the rows
    ''' and dtList, and only then can InitializeComponent build one control per column and bind the
    ''' list boxes.
    ''' </summary>
    Public Sub New(ByVal Kind As ItemKind, Optional ByVal SelectedParentRefID As String = "", Optional ByVal Children As Integer = 0)
        Me.Kind = Kind
        Me.ParentRefID = SelectedParentRefID
        Me.NumberOfChildern = Children
        DescribeKind()
        LoadDetails()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' True for the two per-child kinds, which are keyed by the child's row and skip the salary
    ''' checks.
    ''' </summary>
    Private ReadOnly Property IsInfo As Boolean
        Get
            Return Kind = ItemKind.ChildEducationInfo Or Kind = ItemKind.ChildHostelInfo
        End Get
    End Property

    ''' <summary>Tables, captions and columns of each kind.</summary>
    Private Sub DescribeKind()
        ' The extra column is the one kind-specific input placed between the received amount and
        ' the two outputs; kinds that leave it Nothing get three columns only.
        Dim title As String = ""
        Dim table As String = ""
        Dim extra As GridColumn = Nothing
        Select Case Kind
            ' Example: Transport gives the columns Allowance received, the handicap tick, Exempt
            ' and Taxable, the detail table AllowanceTransport keyed by
            ' AllowanceTransportSummaryId, and the summary table AllowanceTransportSummary.
            Case ItemKind.Transport : title = "Transport allowance" : table = "AllowanceTransport" : extra = New GridColumn("Blind / orthopedically handicapped", "IsBlindOrOrthopedicallyHandicapped", "", "Check")
            Case ItemKind.Conveyance : title = "Conveyance allowance" : table = "AllowanceConveyance" : extra = New GridColumn("Amount spent for the purpose", "AmountSpentForAllowancePurpose", "", "Amount")
            Case ItemKind.Research : title = "Academic / research allowance" : table = "AllowanceResearch" : extra = New GridColumn("Amount spent for the purpose", "AmountSpentForAllowancePurpose", "", "Amount")
            Case ItemKind.Helper : title = "Helper allowance" : table = "AllowanceHelper" : extra = New GridColumn("Amount spent for the purpose", "AmountSpentForAllowancePurpose", "", "Amount")
            Case ItemKind.Uniform : title = "Uniform allowance" : table = "AllowanceUniform" : extra = New GridColumn("Amount spent for the purpose", "AmountSpentForAllowancePurpose", "", "Amount")
            Case ItemKind.HillyArea : title = "Hilly area allowance" : table = "AllowanceHillyArea" : extra = New GridColumn("Area of posting", "AreaOfPostingTypeId", "", "List")
            Case ItemKind.TribalScheduledArea : title = "Special compensatory (tribal / scheduled area) allowance" : table = "AllowanceSpecialCompensatory" : extra = New GridColumn("Posted in tribal / scheduled area", "IsEmployeePostedInTribalOrScheduleArea", "", "Check")
            Case ItemKind.EmployeeTransport : title = "Transport allowance granted to employee of transport business" : table = "AllowanceTransportEmployee"
            Case ItemKind.CompensatoryFieldArea : title = "Compensatory field area allowance" : table = "AllowanceCompensatoryFieldArea"
            Case ItemKind.CompensatoryModifiedFieldArea : title = "Compensatory modified field area allowance" : table = "AllowanceCompensatoryModifiedFieldArea"
            Case ItemKind.CounterInsurgency : title = "Counter insurgency allowance" : table = "AllowanceCounterInsurgency"
            Case ItemKind.Underground : title = "Underground allowance" : table = "AllowanceUnderGround"
            Case ItemKind.HighAltitude : title = "High altitude allowance" : table = "AllowanceHighAltitude" : extra = New GridColumn("Altitude", "RangeOfAltitudeId", "", "List")
            Case ItemKind.HighlyActiveArea : title = "Highly active field area allowance" : table = "AllowanceHighlyActiveArea"
            Case ItemKind.IslandDuty : title = "Island duty allowance" : table = "AllowanceIslandDuty"
            Case ItemKind.Daily : title = "Daily allowance" : table = "AllowanceDaily" : extra = New GridColumn("Amount spent for the purpose", "AmountSpentForAllowancePurpose", "", "Amount")
            Case ItemKind.BorderArea : title = "Border / remote area allowance" : table = "AllowanceBorderArea" : extra = New GridColumn("Area of posting", "AreaOfPostingTypeId", "", "List")
            Case ItemKind.ChildEducationInfo : title = "Children education allowance" : table = "AllowanceChildrenEducation" : extra = New GridColumn("Number of children", "NumberOfChildrenTypeId", "", "List")
            Case ItemKind.ChildHostelInfo : title = "Children hostel allowance" : table = "AllowanceChildrenHostel" : extra = New GridColumn("Number of children", "NumberOfChildrenTypeId", "", "List")
        End Select
        Me.Text = title
        ' The hotel kind returns early, so none of the allowance columns are added and its table
        ' names come only from this block.
        If Kind = ItemKind.AccomodationHotel Then
            Me.Text = "Furnished accommodation in a hotel"
            DetailTable = "PerquisiteAccomodationHotel" : DetailKey = "PerquisiteAccomodationHotelSummaryId"
            SummaryTable = "PerquisiteAccomodationHotelSummary" : ComputedFlag = "IsPerquisiteComputed"
            Columns.Add(New GridColumn("Salary", "Salary", "", "Amount"))
            Columns.Add(New GridColumn("Rent paid by employer", "RentPaid", "", "Amount"))
            Columns.Add(New GridColumn("Amount recovered from employee", "AmountRecovered", "AmountReceivedFromEmployee", "Amount"))
            ' No detail column, so this output is recomputed for every row by FillForm instead of
            ' being read back.
            Columns.Add(New GridColumn("Expense by employer", "", "ExpenseByEmployer", "Output"))
            Columns.Add(New GridColumn("Taxable perquisite", "PerquisiteValue", "TaxablePerquisites", "Output"))
            Return
        End If
        If IsInfo Then
            ' The rows of one child: keyed by the child's row, whose totals are updated on save.
            DetailTable = table & "Info" : DetailKey = table & "Id" : SummaryTable = table : SummaryWhere = "ID"
        Else
            ' Example: Conveyance gives AllowanceConveyance keyed by AllowanceConveyanceSummaryId,
            ' with totals in AllowanceConveyanceSummary.
            DetailTable = table : DetailKey = table & "SummaryId" : SummaryTable = table & "Summary"
        End If
        Columns.Add(New GridColumn("Allowance received", "AllowanceReceived", "AllowanceReceived", "Amount"))
        ' The extra column has no summary column, so its values are stored per row but never
        ' totalled into the summary.
        If extra IsNot Nothing Then Columns.Add(extra)
        Columns.Add(New GridColumn("Exempt allowance", "ExemptedAllowance", "ExemptedAllowance", "Output"))
        Columns.Add(New GridColumn("Taxable allowance", "TaxableAllowance", "TaxableAllowance", "Output"))
    End Sub

    ''' <summary>
    ''' Builds the kind's ClsClient*Details2021 object, which loads (or creates in memory) the annual
    ''' row and the twelve monthly rows; the form works on its two tables.
    ''' </summary>
    Private Sub LoadDetails()
        Dim sal As String = SalaryObject.Salaryid
        Dim usr As String = My.Settings.gCurrentUserID
        ' dtYear is Nothing only on the call from the constructor; on the reload after a save,
        ' ParentRefID and IsYearly are kept as they are.
        Dim first As Boolean = (dtYear Is Nothing)
        Select Case Kind
            Case ItemKind.Transport
                ' For salary kinds the parent id always comes from the salary on the first load,
                ' replacing whatever was passed to the constructor.
                If first Then ParentRefID = ClsClientTransportAllowanceDetailsU2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientTransportAllowanceDetailsU2021(ParentRefID, IsYearly, usr)
                dtYear = o.dtTransportAllowanceAnnually : dtMonth = o.dtTransportAllowanceMView
            Case ItemKind.Conveyance
                If first Then ParentRefID = ClsClientConveyanceAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientConveyanceAllowanceDetails2021(ParentRefID, IsYearly, usr)
                ' Some details classes expose their tables as shared members, read through the
                ' class name, and others as instance members of o; in both cases they are read
                ' only after the constructor call.
                dtYear = ClsClientConveyanceAllowanceDetails2021.dtConveyanceAllowanceAnnually : dtMonth = ClsClientConveyanceAllowanceDetails2021.dtConveyanceAllowanceMView
            Case ItemKind.Research
                If first Then ParentRefID = ClsClientResearchProAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientResearchProAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = ClsClientResearchProAllowanceDetails2021.dtResearchAllowanceAnnually : dtMonth = ClsClientResearchProAllowanceDetails2021.dtResearchAllowanceMView
            Case ItemKind.Helper
                If first Then ParentRefID = ClsClientHelperAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientHelperAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = o.dtHelperAllowanceAnnually : dtMonth = o.dtHelperAllowanceMView
            Case ItemKind.Uniform
                If first Then ParentRefID = ClsClientUniformAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientUniformAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = o.dtUniformAllowanceAnnually : dtMonth = o.dtUniformAllowanceMView
            Case ItemKind.HillyArea
                If first Then ParentRefID = ClsClientHillyAreaAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientHillyAreaAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = o.dtHillyAreaAllowanceAnnually : dtMonth = o.dtHillyAreaAllowanceMView
                ' The same area-of-posting list feeds every row's combo box, each through its own
                ' DataView.
                dtList = o.AreaOfPostingtypes
            Case ItemKind.TribalScheduledArea
                If first Then ParentRefID = ClsClientTribalScheduledAreaAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientTribalScheduledAreaAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = o.dtSpecialCompensatoryAllowanceAnnually : dtMonth = o.dtSpecialCompensatoryAllowanceMView
            Case ItemKind.EmployeeTransport
                If first Then ParentRefID = ClsClientEmployeeTransportAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientEmployeeTransportAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = ClsClientEmployeeTransportAllowanceDetails2021.dtTransportEmployeeAllowanceAnnually : dtMonth = ClsClientEmployeeTransportAllowanceDetails2021.dtTransportEmployeeAllowanceMView
            Case ItemKind.CompensatoryFieldArea
                If first Then ParentRefID = ClsClientCompensatoryFieldAreaAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientCompensatoryFieldAreaAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = ClsClientCompensatoryFieldAreaAllowanceDetails2021.dtCompensatoryFieldAreaAllowanceAnnually : dtMonth = ClsClientCompensatoryFieldAreaAllowanceDetails2021.dtCompensatoryFieldAreaAllowanceMView
            Case ItemKind.CompensatoryModifiedFieldArea
                If first Then ParentRefID = ClsClientCompensatoryModifiedFieldAreaAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientCompensatoryModifiedFieldAreaAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = ClsClientCompensatoryModifiedFieldAreaAllowanceDetails2021.dtCompensatoryModifiedFieldAreaAllowanceAnnually : dtMonth = ClsClientCompensatoryModifiedFieldAreaAllowanceDetails2021.dtCompensatoryModifiedFieldAreaAllowanceMView
            Case ItemKind.CounterInsurgency
                If first Then ParentRefID = ClsClientCounterInsurgencyAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientCounterInsurgencyAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = ClsClientCounterInsurgencyAllowanceDetails2021.dtCounterInsurgencyAllowanceAnnually : dtMonth = ClsClientCounterInsurgencyAllowanceDetails2021.dtCounterInsurgencyAllowanceMView
            Case ItemKind.Underground
                If first Then ParentRefID = ClsClientUnderGroundAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientUnderGroundAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = o.dtUnderGroundAllowanceAnnually : dtMonth = o.dtUnderGroundAllowanceMView
            Case ItemKind.HighAltitude
                If first Then ParentRefID = ClsClientHighAltitudeAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientHighAltitudeAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = o.dtHighAltitudeAllowanceAnnually : dtMonth = o.dtHighAltitudeAllowanceMView
                dtList = o.RangeOfAltitudetypes
            Case ItemKind.HighlyActiveArea
                If first Then ParentRefID = ClsClientHighlyActiveAreaAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientHighlyActiveAreaAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = o.dtHighlyActiveAreaAllowanceAnnually : dtMonth = o.dtHighlyActiveAreaAllowanceMView
            Case ItemKind.IslandDuty
                If first Then ParentRefID = ClsClientAllowanceIslandDutyAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientAllowanceIslandDutyAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = o.dtAllowanceIslandDutyAllowanceAnnually : dtMonth = o.dtAllowanceIslandDutyAllowanceMView
            Case ItemKind.Daily
                If first Then ParentRefID = ClsClientDailyAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientDailyAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = ClsClientDailyAllowanceDetails2021.dtDailyAllowanceAnnually : dtMonth = ClsClientDailyAllowanceDetails2021.dtDailyAllowanceMView
            Case ItemKind.BorderArea
                If first Then ParentRefID = ClsClientBorderAreaAllowanceDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientBorderAreaAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = ClsClientBorderAreaAllowanceDetails2021.dtBorderAreaAllowanceAnnually : dtMonth = ClsClientBorderAreaAllowanceDetails2021.dtBorderAreaAllowanceMView
                dtList = o.AreaOfPostingtypes
            Case ItemKind.ChildEducationInfo
                ' The info kinds do no parent lookup; ParentRefID stays the child's row id given
                ' by the caller.
                Dim o As New ClsClientChildrenEducationInfoAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = o.dtChildrenEducationInfoAllowanceAnnually : dtMonth = o.dtChildrenEducationInfoAllowanceMView
                dtList = o.NoOfChildernTypes
            Case ItemKind.ChildHostelInfo
                Dim o As New ClsClientChildrenHostelInfoAllowanceDetails2021(ParentRefID, IsYearly, usr)
                dtYear = ClsClientChildrenHostelInfoAllowanceDetails2021.dtChildrenHostelInfoAllowanceAnnually : dtMonth = ClsClientChildrenHostelInfoAllowanceDetails2021.dtChildrenHostelInfoAllowanceMView
                dtList = ClsClientChildrenHostelInfoAllowanceDetails2021.NoOfChildernType
            Case ItemKind.AccomodationHotel
                If first Then ParentRefID = ClsClientAccomoHotelPerquisiteDetails2021.GetParentRefIDBySalaryID(sal)
                Dim o As New ClsClientAccomoHotelPerquisiteDetails2021(ParentRefID, IsYearly, usr)
                dtYear = ClsClientAccomoHotelPerquisiteDetails2021.dtAccomodationHotelPerquisiteAnnually : dtMonth = ClsClientAccomoHotelPerquisiteDetails2021.dtAccomodationHotelPerquisiteMView
        End Select
        ' A stored annual row means the figures were entered for the year.
        If first Then IsYearly = dtYear.Rows.Count > 0 AndAlso dtYear.Rows(0).RowState <> DataRowState.Added
    End Sub

    ''' <summary>The rule of the kind, for one row: the values of the Output columns, in order.</summary>
    Private Function Calculate(ByVal r As Integer) As Double()
        ' Works on one grid row: r = 0 is treated as the annual row and any other value as a
        ' single month.
        Dim c As New ClsSalaryCalculation.AllowancesCalculation
        Dim fy As Integer = gCurrentFinyear
        Dim nr As Boolean = SalaryObject.regime115BAC
        Dim yearly As Boolean = (r = 0)
        Dim rec As Double = InputValue(r, 0)
        ' Example: Underground has the columns Received, Exempt and Taxable, so Columns(1) is an
        ' Output and x stays 0 instead of reading an output box as an input.
        Dim x As Double = If(Columns(1).Type = "Output", 0, InputValue(r, 1))
        Dim v As ClsSalaryCalculation.AllowancesCalculation.HRAValues = Nothing
        Select Case Kind
            ' Transport, the tribal area rule and the two child rules take a monthly flag, hence
            ' Not yearly; the others take the yearly flag. A ticked box arrives as 1, so x <> 0 is
            ' the tick.
            Case ItemKind.Transport : v = c.CalTransportAllowanceOther(rec, Not yearly, x <> 0, fy)
            Case ItemKind.Conveyance : v = c.CalConveyanceAllowance(rec, x, fy)
            Case ItemKind.Research : v = c.CalResearchAllowance(rec, x, fy, nr)
            Case ItemKind.Helper : v = c.CalHelperAllowance(rec, x, fy, nr)
            Case ItemKind.Uniform : v = c.CalUniformAllowance(rec, x, fy, nr)
            ' A List input arrives as the combo's SelectedValue, the ID from dtList, and is
            ' narrowed to the type each rule takes.
            Case ItemKind.HillyArea : v = c.CalHillyAreaAllowance(rec, CShort(x), yearly, fy, nr)
            Case ItemKind.TribalScheduledArea : v = c.CalSpecialCompensatoryAllowance(rec, Not yearly, x <> 0, fy, nr)
            Case ItemKind.EmployeeTransport : v = c.CalEmpTransportAllowance(rec, yearly, fy, nr)
            Case ItemKind.CompensatoryFieldArea : v = c.CalCompensatoryFieldAreaAllowance(rec, yearly, fy, nr)
            Case ItemKind.CompensatoryModifiedFieldArea : v = c.CalCompensatoryModifiedFieldAreaAllowance(rec, yearly, fy, nr)
            Case ItemKind.CounterInsurgency : v = c.CalCounterInsurgencyAllowance(rec, yearly, fy, nr)
            Case ItemKind.Underground : v = c.CalUndergroundAllowance(rec, yearly, fy, nr)
            Case ItemKind.HighAltitude : v = c.CalHighAltitudeAllowance(rec, CInt(x), yearly, fy, nr)
            Case ItemKind.HighlyActiveArea : v = c.CalHighlyActiveAreaAllowance(rec, yearly, fy, nr)
            Case ItemKind.IslandDuty : v = c.CalIslandDutyAllowance(rec, yearly, fy, nr)
            Case ItemKind.Daily : v = c.CalDailyAllowance(rec, x, fy, nr)
            Case ItemKind.BorderArea : v = c.CalBorderAreaAllowance(rec, CInt(x), yearly, fy, nr)
            Case ItemKind.ChildEducationInfo : v = c.ChildrenEducationAllowance(CShort(x), rec, Not yearly, fy, nr)
            Case ItemKind.ChildHostelInfo : v = c.ChildrenHostelAllowance(CShort(x), rec, Not yearly, fy, nr)
            Case ItemKind.AccomodationHotel
                ' Reads salary, rent paid and amount recovered, the three input columns of the
                ' hotel kind, in that order.
                Dim h = (New ClsSalaryCalculation.Perquisites).AccomodationHotelCalculation(InputValue(r, 0), InputValue(r, 1), InputValue(r, 2), yearly)
                ' The order must match the hotel's Output columns, expense first and taxable
                ' perquisite second, since ShowOutputs fills them left to right.
                Return New Double() {h.ExpenseByEmployer, h.Perquisite}
        End Select
        ' Exempt then taxable, matching the order of the two Output columns added last in
        ' DescribeKind.
        Return New Double() {v.ExemptedAllowance, v.TaxableAllowance}
    End Function

    Private Function RowOf(ByVal r As Integer) As DataRow
        ' Returns Nothing when no annual row exists; Cell_Changed and FillForm then skip storing.
        If r = 0 Then Return If(dtYear.Rows.Count > 0, dtYear.Rows(0), Nothing)
        ' Example: r = 3 (June) maps to dtMonth.Rows(2); a table with fewer than three rows gives
        ' Nothing.
        Return If(dtMonth.Rows.Count >= r, dtMonth.Rows(r - 1), Nothing)
    End Function

    Private Function InputValue(ByVal r As Integer, ByVal col As Integer) As Double
        Dim ctl As Control = Cells(r)(col)
        ' A tick counts as 1 and a clear box as 0, which is what the rules and the stored numbers
        ' expect.
        If TypeOf ctl Is CheckBox Then Return If(CType(ctl, CheckBox).Checked, 1, 0)
        If TypeOf ctl Is ComboBox Then Return CheckNumericValue(CType(ctl, ComboBox).SelectedValue)
        Return CheckNumericValue(ctl.Text)
    End Function

    Private Function NumberOf(ByVal value As Object) As Double
        ' Unset and null cells read as 0, so a missing value shows as 0 on the form.
        If value Is Nothing OrElse IsDBNull(value) Then Return 0
        ' Check columns are stored as Boolean by Cell_Changed, so they read back here as 1 or 0.
        If TypeOf value Is Boolean Then Return If(CBool(value), 1, 0)
        Return CheckNumericValue(value)
    End Function

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Dim x0 As Integer = 110
        Dim w As Integer = 150
        RadioAnnually = New RadioButton With {.Name = "RadioAnnually", .Text = "Annually", .Location = New Point(12, 10), .AutoSize = True}
        RadioMonthly = New RadioButton With {.Name = "RadioMonthly", .Text = "Monthly", .Location = New Point(110, 10), .AutoSize = True}
        Me.Controls.Add(RadioAnnually)
        Me.Controls.Add(RadioMonthly)
        For c As Integer = 0 To Columns.Count - 1
            Me.Controls.Add(New Label With {.Name = "Label" & (c + 1), .Text = Columns(c).Caption, .Location = New Point(x0 + c * (w + 10), 36), .Size = New Size(w, 30), .TextAlign = ContentAlignment.BottomCenter})
        Next
        Dim months() As String = {"Annual", "April", "May", "June", "July", "August", "September", "October", "November", "December", "January", "February", "March"}
        For r As Integer = 0 To 12
            PeriodLabels(r) = New Label With {.Name = "lblPeriod" & r, .Text = months(r), .Location = New Point(12, 72 + 26 * Math.Max(r - 1, 0) + 3), .AutoSize = True}
            Me.Controls.Add(PeriodLabels(r))
            Cells(r) = New Control(Columns.Count - 1) {}
            For c As Integer = 0 To Columns.Count - 1
                Dim ctl As Control
                Select Case Columns(c).Type
                    Case "Check"
                        ctl = New CheckBox With {.Text = "", .CheckAlign = ContentAlignment.MiddleCenter}
                    Case "List"
                        Dim cb As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
                        If dtList IsNot Nothing Then
                            ' Each box gets its own view, so choosing in one row does not move the others.
                            cb.DisplayMember = "Name" : cb.ValueMember = "ID" : cb.DataSource = New DataView(dtList)
                        End If
                        AddHandler cb.SelectedIndexChanged, AddressOf Cell_Changed
                        ctl = cb
                    Case Else
                        ctl = New TextBox With {.TextAlign = HorizontalAlignment.Right, .ReadOnly = (Columns(c).Type = "Output")}
                        If Columns(c).Type = "Output" Then ctl.BackColor = Color.LightGray
                End Select
                ctl.Name = "txt" & c & "_" & r
                ctl.Tag = r
                ctl.Location = New Point(x0 + c * (w + 10), 72 + 26 * Math.Max(r - 1, 0))
                ctl.Size = New Size(w, 22)
                If TypeOf ctl Is CheckBox Then AddHandler CType(ctl, CheckBox).CheckedChanged, AddressOf Cell_Changed
                If TypeOf ctl Is TextBox AndAlso Columns(c).Type = "Amount" Then AddHandler ctl.TextChanged, AddressOf Cell_Changed
                Cells(r)(c) = ctl
                Me.Controls.Add(ctl)
            Next
        Next
        Dim yTotal As Integer = 72 + 26 * 12 + 4
        lblTotal = New Label With {.Name = "lblTotal", .Text = "Total", .Location = New Point(12, yTotal + 3), .AutoSize = True}
        Me.Controls.Add(lblTotal)
        ReDim TotalBoxes(Columns.Count - 1)
        For c As Integer = 0 To Columns.Count - 1
            If Columns(c).Type = "Amount" Or Columns(c).Type = "Output" Then
                TotalBoxes(c) = New TextBox With {.Name = "txtTotal" & c, .ReadOnly = True, .BackColor = Color.LightGray, .TextAlign = HorizontalAlignment.Right, .Location = New Point(x0 + c * (w + 10), yTotal), .Size = New Size(w, 22)}
                Me.Controls.Add(TotalBoxes(c))
            End If
        Next
        Dim yBtn As Integer = yTotal + 40
        btnSave = New Button With {.Name = "btnSave", .Text = "Save", .Location = New Point(x0, yBtn), .Size = New Size(90, 26)}
        btnSaveClose = New Button With {.Name = "btnSaveClose", .Text = "Save && Close", .Location = New Point(x0 + 100, yBtn), .Size = New Size(100, 26)}
        btnDelete = New Button With {.Name = "btnDelete", .Text = "Delete", .Location = New Point(x0 + 210, yBtn), .Size = New Size(90, 26)}
        btnCancel = New Button With {.Name = "btnCancel", .Text = "Cancel", .Location = New Point(x0 + 310, yBtn), .Size = New Size(90, 26)}
        Me.Controls.AddRange(New Control() {btnSave, btnSaveClose, btnDelete, btnCancel})
        Me.ClientSize = New Size(Math.Max(x0 + Columns.Count * (w + 10) + 10, 540), yBtn + 40)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.KeyPreview = True
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = Me.GetType.Name
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub frmAllowanceDetail2021_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs after the constructor has built the controls, so FillForm can write straight into
        ' Cells.
        ChangeBackGroundImage(Me)
        FillForm()
    End Sub

    ''' <summary>Shows the stored (or new) rows; the change handlers stay quiet meanwhile.</summary>
    Private Sub FillForm()
        ' Cleared first because writing checks, lists and text below raises the change handlers.
        IsFormLoaded = False
        For r As Integer = 0 To 12
            Dim row As DataRow = RowOf(r)
            For c As Integer = 0 To Columns.Count - 1
                Dim ctl As Control = Cells(r)(c)
                ' Cells without a stored column, or rows that do not exist, start at 0.
                Dim value As Double = If(row Is Nothing OrElse Columns(c).DetailColumn = "", 0, NumberOf(row(Columns(c).DetailColumn)))
                Select Case Columns(c).Type
                    Case "Check" : CType(ctl, CheckBox).Checked = (value <> 0)
                    Case "List"
                        ' Example: with two children chosen on the calling screen and no stored
                        ' count, the row's list shows the entry whose ID is 2.
                        If row IsNot Nothing AndAlso IsDBNull(row(Columns(c).DetailColumn)) AndAlso IsInfo Then value = NumberOfChildern
                        CType(ctl, ComboBox).SelectedValue = CInt(value)
                        ' The row takes the value the box actually ended up holding, so a
                        ' defaulted children count is saved even if no other cell of the row is
                        ' changed.
                        If row IsNot Nothing Then row(Columns(c).DetailColumn) = InputValue(r, c)
                    Case Else : ctl.Text = value.ToString
                End Select
            Next
            ' Outputs not kept in the detail table (the hotel's expense) are worked out again.
            If Columns.Exists(Function(g) g.Type = "Output" And g.DetailColumn = "") Then ShowOutputs(r, Calculate(r))
        Next
        ' Checking a radio raises Radio_CheckedChanged, but not when that radio is already
        ' checked, so ShowRows is also called directly next.
        If IsYearly Then RadioAnnually.Checked = True Else RadioMonthly.Checked = True
        ShowRows()
        IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Values are assigned to the Output columns from left to right; k counts only Output columns,
    ''' so inputs in between are skipped.
    ''' </summary>
    Private Sub ShowOutputs(ByVal r As Integer, ByVal values() As Double)
        Dim k As Integer = 0
        For c As Integer = 0 To Columns.Count - 1
            If Columns(c).Type = "Output" Then
                Cells(r)(c).Text = values(k).ToString
                k += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Row 0 and row 1 share the same screen position, so only one view is visible at a time: the
    ''' annual row alone, or the twelve months. Hidden cells keep their values.
    ''' </summary>
    Private Sub ShowRows()
        Dim yearly As Boolean = RadioAnnually.Checked
        For r As Integer = 0 To 12
            Dim show As Boolean = If(r = 0, yearly, Not yearly)
            PeriodLabels(r).Visible = show
            For Each ctl As Control In Cells(r)
                ctl.Visible = show
            Next
        Next
        ShowTotals()
    End Sub

    Private Sub ShowTotals()
        ' Totals follow the view on screen, not the stored IsYearly.
        Dim yearly As Boolean = RadioAnnually.Checked
        For c As Integer = 0 To Columns.Count - 1
            If TotalBoxes(c) Is Nothing Then Continue For
            TotalBoxes(c).Text = ColumnTotal(c, yearly).ToString
        Next
    End Sub

    Private Function ColumnTotal(ByVal c As Integer, ByVal yearly As Boolean) As Double
        Dim sum As Double = 0
        ' Example: in the annual view only row 0 is summed; in the monthly view rows 1 to 12 are
        ' summed, so twelve months of 1600 give 19200.
        For r As Integer = If(yearly, 0, 1) To If(yearly, 0, 12)
            sum += CheckNumericValue(Cells(r)(c).Text)
        Next
        Return sum
    End Function

    ''' <summary>An input changed: the row's outputs are worked out and the row stored in its table.</summary>
    Private Sub Cell_Changed(sender As Object, e As EventArgs)
        ' Ignores every change made while FillForm is writing values.
        If Not IsFormLoaded Then Exit Sub
        ' The Tag holds the grid row index set when the control was built.
        Dim r As Integer = CInt(CType(sender, Control).Tag)
        Dim row As DataRow = RowOf(r)
        Dim values() As Double = Calculate(r)
        ShowOutputs(r, values)
        If row IsNot Nothing Then
            For c As Integer = 0 To Columns.Count - 1
                Dim col As String = Columns(c).DetailColumn
                If col = "" Then Continue For
                ' Ticks are stored as Boolean and everything else as a number; NumberOf reads both
                ' forms back.
                If Columns(c).Type = "Check" Then
                    row(col) = CType(Cells(r)(c), CheckBox).Checked
                Else
                    row(col) = InputValue(r, c)
                End If
            Next
            ' Only rows that exist get this column set; edits to a missing row change the screen
            ' but no table.
            row("UpdatedBy") = My.Settings.gCurrentUserID
        End If
        ' Only the totals are refreshed; the other rows keep their outputs.
        ShowTotals()
    End Sub

    Private Sub Radio_CheckedChanged(sender As Object, e As EventArgs) Handles RadioAnnually.CheckedChanged, RadioMonthly.CheckedChanged
        ' Switching views raises the event on both radios; only the one becoming checked redraws,
        ' so ShowRows runs once.
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        ShowRows()
    End Sub

    ''' <summary>Runs SQL of this form with its values as OLE DB positional parameters.</summary>
    Private Function ExecParam(ByVal sql As String, ByVal scalar As Boolean, ByVal ParamArray values() As Object) As Object
        ' OLE DB binds parameters by position, so the names are only labels and values must follow
        ' the order of the "?" marks in sql.
        Dim cmd As New OleDbCommand(sql, ClsDLDataManager.conn)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Dim opened As Boolean = False
        ' Opens the shared connection only when it is closed and closes it only in that case, so a
        ' connection opened elsewhere is left open.
        If ClsDLDataManager.conn.State = ConnectionState.Closed Then ClsDLDataManager.conn.Open() : opened = True
        Try
            ' Returns the first cell for a scalar call, otherwise the number of affected rows.
            If scalar Then Return cmd.ExecuteScalar()
            Return cmd.ExecuteNonQuery()
        Finally
            If opened Then ClsDLDataManager.conn.Close()
        End Try
    End Function

    Public Function SaveData() As Boolean
        ' Salary kinds need a stored salary and return False without a message when there is none;
        ' info kinds skip the check because they are keyed by the child's row.
        If Not IsInfo AndAlso ClsDLDataManager.CheckSalaryPresent(SalaryObject.Salaryid) = False Then Return False
        Try
            Dim yearly As Boolean = RadioAnnually.Checked
            ' Rows of the other view are replaced, as on the house rent screen.
            Dim otherRows As Integer = CInt(NumberOf(ExecParam("SELECT COUNT(*) FROM " & DetailTable & " WHERE " & DetailKey & "=? AND " & If(yearly, "PeriodTypeID > 0", "PeriodTypeID = 0"), True, ParentRefID)))
            If otherRows > 0 Then
                If ShowMessage("In case you have data in " & If(yearly, "monthly", "yearly") & " view, it will be deleted. Do you want to continue?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) <> DialogResult.Yes Then Return False
                ' This delete carries no PeriodTypeID filter, so it removes both views' rows for
                ' the key, not only the other view.
                ExecParam("DELETE FROM " & DetailTable & " WHERE " & DetailKey & "=?", False, ParentRefID)
            End If
            Dim sets As New List(Of String)
            Dim values As New List(Of Object)
            For c As Integer = 0 To Columns.Count - 1
                ' Totals come from the view being saved, before anything is written.
                If Columns(c).SummaryColumn <> "" Then sets.Add(Columns(c).SummaryColumn & "=?") : values.Add(ColumnTotal(c, yearly))
            Next
            ' Only the table of the view being saved is written; the other view's rows in memory
            ' are not saved.
            ClsDLDataManager.SaveDT(If(yearly, dtYear, dtMonth), "SELECT * FROM " & DetailTable & " WHERE 1=2", "")
            sets.Add(ComputedFlag & "=1")
            ' Only salary summaries carry IsYearly; a child's row does not get it.
            If Not IsInfo Then sets.Add("IsYearly=?") : values.Add(yearly)
            sets.Add("UpdatedBy=?") : values.Add(My.Settings.gCurrentUserID)
            ' The key is added last because it binds to the WHERE "?", which comes after all SET
            ' placeholders. Example: a monthly Transport save sets AllowanceReceived,
            ' ExemptedAllowance, TaxableAllowance, the flag, IsYearly and UpdatedBy, then matches
            ' ParentRefId to the salary id.
            values.Add(If(IsInfo, ParentRefID, SalaryObject.Salaryid))
            ExecParam("UPDATE " & SummaryTable & " SET " & String.Join(", ", sets) & " WHERE " & SummaryWhere & "=?", False, values.ToArray)
            ' Reloaded from the database, so the screen shows what was stored.
            IsYearly = yearly
            ' IsYearly is set just before, because this second load keeps ParentRefID and IsYearly
            ' and only replaces the tables.
            LoadDetails()
            ' Refills the grid from the reloaded tables with the handlers quiet, then turns them
            ' back on.
            FillForm()
            ShowMessage("Records saved/updated successfully.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Return True
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End Try
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveData()
    End Sub

    Private Sub btnSaveClose_Click(sender As Object, e As EventArgs) Handles btnSaveClose.Click
        ' Closes only after a successful save, so a refused prompt or a failure keeps the form
        ' open.
        If SaveData() Then Me.Close()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If ShowMessage("Do you want to delete all entries?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing) <> DialogResult.Yes Then Exit Sub
        ' Deletes only the rows of the view on screen, unlike SaveData, which clears both views
        ' when the other one has data.
        ExecParam("DELETE FROM " & DetailTable & " WHERE " & DetailKey & "=? AND " & If(RadioAnnually.Checked, "PeriodTypeID = 0", "PeriodTypeID > 0"), False, ParentRefID)
        Dim sets As New List(Of String)
        For Each g As GridColumn In Columns
            If g.SummaryColumn <> "" Then sets.Add(g.SummaryColumn & "=0")
        Next
        ' Totals are zeroed and the flag cleared, then the form closes without reloading.
        sets.Add(ComputedFlag & "=0")
        If Not IsInfo Then sets.Add("IsYearly=0")
        ' Uses the same key choice as SaveData: the child's row for info kinds, the salary id
        ' otherwise.
        ExecParam("UPDATE " & SummaryTable & " SET " & String.Join(", ", sets) & " WHERE " & SummaryWhere & "=?", False, If(IsInfo, ParentRefID, SalaryObject.Salaryid))
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Closes without saving; edits held only in the in-memory tables are not written.
        Me.Close()
    End Sub

    Private Sub frmAllowanceDetail2021_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is set, so the form gets Escape even while a grid control has focus; Escape
        ' closes without saving.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class

''' <summary>
''' These wrappers take no parent id, so LoadDetails looks it up from the salary on the first load.
''' </summary>
Public Class frmTransportAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.Transport)
    End Sub
End Class
Public Class frmConveyanceAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.Conveyance)
    End Sub
End Class
Public Class frmResearchAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.Research)
    End Sub
End Class
Public Class frmHelperAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.Helper)
    End Sub
End Class
Public Class frmUniformAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.Uniform)
    End Sub
End Class
Public Class frmHillyAreaAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.HillyArea)
    End Sub
End Class
Public Class frmTribalScheduledAreaAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.TribalScheduledArea)
    End Sub
End Class
Public Class frmEmployeeTransportAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.EmployeeTransport)
    End Sub
End Class
Public Class frmCompensatoryFieldAreaAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.CompensatoryFieldArea)
    End Sub
End Class
Public Class frmCompensatoryModifiedFieldAreaAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.CompensatoryModifiedFieldArea)
    End Sub
End Class
Public Class frmCounterInsurgencyAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.CounterInsurgency)
    End Sub
End Class
Public Class frmUndergroundAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.Underground)
    End Sub
End Class
Public Class frmHighAltitudeAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.HighAltitude)
    End Sub
End Class
Public Class frmHighlyActiveAreaAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.HighlyActiveArea)
    End Sub
End Class
Public Class frmIslandDutyAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.IslandDuty)
    End Sub
End Class
Public Class frmDailyAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.Daily)
    End Sub
End Class
Public Class frmBorderAreaAllowance : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.BorderArea)
    End Sub
End Class
''' <summary>
''' Hotel accommodation reuses the grid with the perquisite tables and rule set up by DescribeKind.
''' </summary>
Public Class frmAccomodationHotelPerquisite : Inherits frmAllowanceDetail2021
    Public Sub New()
        MyBase.New(ItemKind.AccomodationHotel)
    End Sub
End Class
''' <summary>One child's education allowance: the children count chosen and the child's row (Tag).</summary>
Public Class frmChildEducationInfoAllowance : Inherits frmAllowanceDetail2021
    Public Sub New(ByVal Children As String, ByVal SelectedParentRefID As String)
        ' Val reads the leading number of the text, so "2" gives 2 and text with no leading number
        ' gives 0; SelectedParentRefID is the child's row id.
        MyBase.New(ItemKind.ChildEducationInfo, SelectedParentRefID, CInt(Val(Children)))
    End Sub
End Class
''' <summary>One child's hostel allowance: the children count chosen and the child's row (Tag).</summary>
Public Class frmChildHostelInfoAllowance : Inherits frmAllowanceDetail2021
    Public Sub New(ByVal Children As String, ByVal SelectedParentRefID As String)
        ' Same as the education form: the count text goes through Val, and the id keys both the
        ' detail rows and the child's row.
        MyBase.New(ItemKind.ChildHostelInfo, SelectedParentRefID, CInt(Val(Children)))
    End Sub
End Class

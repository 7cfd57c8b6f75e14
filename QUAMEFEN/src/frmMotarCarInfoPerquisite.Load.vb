' Builds a car-perquisite entry form. It loads the saved record for the reference passed to the
' constructor and copies its name and usage, ownership and cost-bearer flags into the form's
' controls. Monthly inputs come as twelve numbered copies of each field: a focus handler remembers
' the last one entered, and pressing Enter copies its value to the higher-numbered enabled copies
' of the same field. PanelSelection turns an integer condition into a list of control descriptors,
' first resetting the recovered-amount boxes and disabling them for condition 7.
' EnableDisableControl toggles a text box's enabled state and its colour together.
Option Compare Text

Imports DataAccessLayer
Imports System.Text.RegularExpressions
Imports Telerik.WinControls.UI

Partial Public Class frmMotarCarInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Public so a caller can set it after construction and before the form loads, since Load reads
    ''' it when it rebuilds CarInfoPerquisiteDetails.
    ''' </summary>
    Public PerquisiteName As String = ""

#Region "Global Variables"

    ''' <summary>
    ''' False while Load copies saved values into controls, and set True only once that filling is
    ''' finished.
    ''' </summary>
    Private IsFormLoaded As Boolean = False
    Dim empid As String = My.Settings.G_DeducteeID
    ''' <summary>
    ''' VB runs field initializers in textual order, so empid is already read from settings when
    ''' this object is built.
    ''' </summary>
    Dim SalaryObject As New ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ""
    ''' <summary>
    ''' Field initializers run before the constructor body, so ParentRefID and PerquisiteName are
    ''' still "" here. Load replaces this instance with one built from the real values.
    ''' </summary>
    Public CarInfoPerquisiteDetails As New ClsClientMotorCarInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
    Public SavedCombination As Integer = 0
    Public SelectionCombination As Integer = 0
    Public PerquisiteCalculation As New ClsSalaryCalculation.Perquisites
    ''' <summary>
    ''' A one-slot array; Load binds slot 0 to the name text box.
    ''' </summary>
    Private ErrProv(0) As ErrorProvider

#End Region

    ''' <summary>
    ''' The single argument becomes both the parent reference used to load saved details and the Tag
    ''' of the name text box.
    ''' </summary>
    Public Sub New(ByVal PerquisiteNameProvider As String)
        ' Stored before InitializeComponent, so it is in place before any designer-created control
        ' exists.
        ParentRefID = PerquisiteNameProvider
        InitializeComponent()
        ' Set after InitializeComponent, because the text box does not exist until that call.
        NameOfPerquisitetxt.Tag = PerquisiteNameProvider
        ' Assigned after InitializeComponent so this width overrides the designer size.
        Me.Width = 1035
    End Sub

#Region "Form Level Events"

    Private Sub frmMotarCarInfoPerquisite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' Lets the form's KeyDown see Escape and Enter even while a child control has focus; the
        ' fill-forward logic below depends on this.
        Me.KeyPreview = True
        ' The detail panel starts hidden and behind its sibling controls.
        CarOwnedEmployerPanel.Visible = False
        CarOwnedEmployerPanel.SendToBack()

        AddErrorProvider1(NameOfPerquisitetxt, ErrProv, 0)

        ' Cleared before any control is filled, so every assignment below happens while the flag
        ' reads False.
        IsFormLoaded = False

        ' Rebuilt because the constructor has now set ParentRefID and a caller may have set
        ' PerquisiteName; the initializer's instance saw both as "".
        CarInfoPerquisiteDetails = New ClsClientMotorCarInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)

        NameOfPerquisitetxt.Text = CarInfoPerquisiteDetails.MonthlyPerquisiteName

        ' Each saved flag maps one-to-one onto a radio button; FreeTransportInfoFill runs only
        ' after all seven are set.
        OfficeRadio.Checked = CarInfoPerquisiteDetails.IsCarUsageOfficial
        PrivateRadio.Checked = CarInfoPerquisiteDetails.IsCarUsagePrivate
        BothRadio.Checked = CarInfoPerquisiteDetails.IsCarUsageBoth
        EmployerCarRadio.Checked = CarInfoPerquisiteDetails.IsCarOwnedHiredByEmployer
        EmployeeCarRadio.Checked = CarInfoPerquisiteDetails.IsCarOwnedByEmployee
        EmployerRadio.Checked = CarInfoPerquisiteDetails.IsRunningOrMaintenanceCostByEmployer
        EmployeeRadio.Checked = CarInfoPerquisiteDetails.IsRunningOrMaintenanceCostByEmployee
        FreeTransportInfoFill()

        IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' Written only by the GotFocus handler and never cleared, so it can name a control that no
    ''' longer has focus; KeyDown checks for that.
    ''' </summary>
    Private SelectedTextBox As String = ""
    ''' <summary>
    ''' One handler for all twelve month copies of every monthly input, checkbox and radio, so
    ''' KeyDown always knows which copy the user was last in.
    ''' </summary>
    Private Sub frmMotarCarInfoPerquisite_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
txtCostofCar1.GotFocus, txtCostofCar2.GotFocus, txtCostofCar3.GotFocus, txtCostofCar4.GotFocus, txtCostofCar5.GotFocus, _
txtCostofCar6.GotFocus, txtCostofCar7.GotFocus, txtCostofCar8.GotFocus, txtCostofCar9.GotFocus, txtCostofCar10.GotFocus, _
txtCostofCar11.GotFocus, txtCostofCar12.GotFocus, _
txtWearTear1.GotFocus, txtWearTear2.GotFocus, txtWearTear3.GotFocus, txtWearTear4.GotFocus, txtWearTear5.GotFocus, _
txtWearTear6.GotFocus, txtWearTear7.GotFocus, txtWearTear8.GotFocus, txtWearTear9.GotFocus, txtWearTear10.GotFocus, _
txtWearTear11.GotFocus, txtWearTear12.GotFocus, _
txtHireCharges1.GotFocus, txtHireCharges2.GotFocus, txtHireCharges3.GotFocus, txtHireCharges4.GotFocus, txtHireCharges5.GotFocus, _
txtHireCharges6.GotFocus, txtHireCharges7.GotFocus, txtHireCharges8.GotFocus, txtHireCharges9.GotFocus, txtHireCharges10.GotFocus, _
txtHireCharges11.GotFocus, txtHireCharges12.GotFocus, _
txtSalaryofDriver1.GotFocus, txtSalaryofDriver2.GotFocus, txtSalaryofDriver3.GotFocus, txtSalaryofDriver4.GotFocus, txtSalaryofDriver5.GotFocus, _
txtSalaryofDriver6.GotFocus, txtSalaryofDriver7.GotFocus, txtSalaryofDriver8.GotFocus, txtSalaryofDriver9.GotFocus, txtSalaryofDriver10.GotFocus, _
txtSalaryofDriver11.GotFocus, txtSalaryofDriver12.GotFocus, _
txtRunAndMaintain1.GotFocus, txtRunAndMaintain2.GotFocus, txtRunAndMaintain3.GotFocus, txtRunAndMaintain4.GotFocus, txtRunAndMaintain5.GotFocus, _
txtRunAndMaintain6.GotFocus, txtRunAndMaintain7.GotFocus, txtRunAndMaintain8.GotFocus, txtRunAndMaintain9.GotFocus, txtRunAndMaintain10.GotFocus, _
txtRunAndMaintain11.GotFocus, txtRunAndMaintain12.GotFocus, _
txtAmountRecovered1.GotFocus, txtAmountRecovered2.GotFocus, txtAmountRecovered3.GotFocus, txtAmountRecovered4.GotFocus, txtAmountRecovered5.GotFocus, _
txtAmountRecovered6.GotFocus, txtAmountRecovered7.GotFocus, txtAmountRecovered8.GotFocus, txtAmountRecovered9.GotFocus, txtAmountRecovered10.GotFocus, _
txtAmountRecovered11.GotFocus, txtAmountRecovered12.GotFocus, _
txtValueofPerquisite1.GotFocus, txtValueofPerquisite2.GotFocus, txtValueofPerquisite3.GotFocus, txtValueofPerquisite4.GotFocus, txtValueofPerquisite5.GotFocus, _
txtValueofPerquisite6.GotFocus, txtValueofPerquisite7.GotFocus, txtValueofPerquisite8.GotFocus, txtValueofPerquisite9.GotFocus, txtValueofPerquisite10.GotFocus, _
txtValueofPerquisite11.GotFocus, txtValueofPerquisite12.GotFocus, _
DriverCheckBox1.GotFocus, DriverCheckBox2.GotFocus, DriverCheckBox3.GotFocus, DriverCheckBox4.GotFocus, DriverCheckBox5.GotFocus, _
DriverCheckBox6.GotFocus, DriverCheckBox7.GotFocus, DriverCheckBox8.GotFocus, DriverCheckBox9.GotFocus, DriverCheckBox10.GotFocus, _
DriverCheckBox11.GotFocus, DriverCheckBox12.GotFocus, _
txtOfficialExpenditure1.GotFocus, txtOfficialExpenditure2.GotFocus, txtOfficialExpenditure3.GotFocus, txtOfficialExpenditure4.GotFocus, txtOfficialExpenditure5.GotFocus, _
txtOfficialExpenditure6.GotFocus, txtOfficialExpenditure7.GotFocus, txtOfficialExpenditure8.GotFocus, txtOfficialExpenditure9.GotFocus, txtOfficialExpenditure10.GotFocus, _
txtOfficialExpenditure11.GotFocus, txtOfficialExpenditure12.GotFocus, _
txtExpendiure1.GotFocus, txtExpendiure2.GotFocus, txtExpendiure3.GotFocus, txtExpendiure4.GotFocus, txtExpendiure5.GotFocus, _
txtExpendiure6.GotFocus, txtExpendiure7.GotFocus, txtExpendiure8.GotFocus, txtExpendiure9.GotFocus, txtExpendiure10.GotFocus, _
txtExpendiure11.GotFocus, txtExpendiure12.GotFocus, _
ExceedsRadio1.GotFocus, ExceedsRadio2.GotFocus, ExceedsRadio3.GotFocus, ExceedsRadio4.GotFocus, ExceedsRadio5.GotFocus, _
ExceedsRadio6.GotFocus, ExceedsRadio7.GotFocus, ExceedsRadio8.GotFocus, ExceedsRadio9.GotFocus, ExceedsRadio10.GotFocus, _
ExceedsRadio11.GotFocus, ExceedsRadio12.GotFocus, _
DNExceeRadio1.GotFocus, DNExceeRadio2.GotFocus, DNExceeRadio3.GotFocus, DNExceeRadio4.GotFocus, DNExceeRadio5.GotFocus, _
DNExceeRadio6.GotFocus, DNExceeRadio7.GotFocus, DNExceeRadio8.GotFocus, DNExceeRadio9.GotFocus, DNExceeRadio10.GotFocus, _
DNExceeRadio11.GotFocus, DNExceeRadio12.GotFocus
        ' sender is an Object, so .name is resolved late-bound at run time.
        SelectedTextBox = sender.name
    End Sub
    Private Sub frmMotarCarInfoPerquisite_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form from any control, because KeyPreview routes keys here first.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' Enter copies the value of the focused month copy into later months of the same field.
        ' For example, 2000 in txtHireCharges3 is written to txtHireCharges4 through
        ' txtHireCharges12 if they are enabled, while months 1 to 3 keep their values.
        If e.KeyCode = Keys.Enter Then
            ' Nothing has been tracked yet, so there is no source value to copy.
            If SelectedTextBox = "" Then Exit Sub
            Dim ctrl As Control = Nothing
            ' The search includes nested containers, because the monthly controls may sit inside
            ' panels.
            Dim Result = Me.Controls.Find(SelectedTextBox, True)
            If Result.Length = 1 Then ctrl = Result(0)
            ' Stops the copy when Enter is pressed on an untracked control after focus has left
            ' the remembered one.
            If Not ctrl.ContainsFocus Then Exit Sub
            ' This plain Text read is the fallback for any control type not matched by the
            ' branches below.
            Dim Ctrlval As Double = CheckNumericValue(ctrl.Text)
            If TypeOf ctrl Is RadTextBox Then
                Ctrlval = CheckNumericValue(CType(ctrl, RadTextBox).Text)
            ElseIf TypeOf ctrl Is RadDropDownList Then
                Ctrlval = CType(ctrl, RadDropDownList).SelectedIndex
            ElseIf TypeOf ctrl Is CheckBox Then
                ' VB converts True to -1 and False to 0; the write-back below treats any nonzero
                ' value as checked.
                Ctrlval = CType(ctrl, CheckBox).Checked
            ElseIf TypeOf ctrl Is RadioButton Then
                Ctrlval = CType(ctrl, RadioButton).Checked
            End If

            Dim ToBeDoneCaption = ""
            ' Takes the first run of digits as the month number, so "txtCostofCar10" gives 10.
            ' Because the comparison is numeric, 10 counts as later than 9.
            Dim ExistingIndex As Integer = Regex.Match(SelectedTextBox, "\d+").Value
            ' Stripping the digits gives the field family, e.g. "txtWearTear" from "txtWearTear7",
            ' which is used to match the other months.
            Dim ToBeDoneName = Regex.Replace(SelectedTextBox, "\d+", "")
            ' Only direct children of CarOwnedEmployerPanel are visited, unlike the recursive Find
            ' above, so copies inside nested containers are not filled.
            For Each newCtrl As Control In CarOwnedEmployerPanel.Controls
                ToBeDoneCaption = Regex.Replace(newCtrl.Name, "\d+", "")
                ' Names are matched without regard to case; Option Compare Text already makes =
                ' case-insensitive.
                If ToBeDoneCaption.ToLower = ToBeDoneName.ToLower Then
                    Dim ExistingIndex1 As Integer = Regex.Match(newCtrl.Name, "\d+").Value
                    If ExistingIndex1 > ExistingIndex Then
                        ' Disabled copies are skipped, so boxes locked by PanelSelection (such as
                        ' amount recovered under condition 7) keep their own values.
                        If newCtrl.Enabled = True Then
                            If TypeOf newCtrl Is RadTextBox Then
                                ' The Double is converted back to text, so 2000 is written as
                                ' "2000".
                                CType(newCtrl, RadTextBox).Text = Ctrlval
                            ElseIf TypeOf newCtrl Is RadDropDownList Then
                                CType(newCtrl, RadDropDownList).SelectedIndex = Ctrlval
                            ElseIf TypeOf ctrl Is CheckBox Then
                                ' VB parses this as Not (Ctrlval = 0), so -1 from a checked source
                                ' gives True.
                                CType(newCtrl, CheckBox).Checked = Not Ctrlval = 0
                            ElseIf TypeOf ctrl Is RadioButton Then
                                CType(newCtrl, RadioButton).Checked = Not Ctrlval = 0
                            End If
                        End If
                    End If
                End If
            Next
        End If

    End Sub

#End Region

#Region "Public and Private Procedures"

    ''' <summary>
    ''' Returns descriptors only for conditions 1, 2, 3, 5, 6 and 7; any other value returns an
    ''' empty list after the reset steps. Each descriptor names only the month-1 copy of a field.
    ''' </summary>
    Public Function PanelSelection(ByVal Condition As Integer) As List(Of ObjectProperties)
        ' Runs before any case, so every condition starts from the same state whatever the
        ' previous call selected.
        Call HideAllTextboxesOnPanel()

        ' Re-enables all twelve recovered-amount boxes so that a previous condition-7 call does
        ' not leave them locked under another condition.
        EnableDisableControl(txtAmountRecovered1, "Enabled")
        EnableDisableControl(txtAmountRecovered2, "Enabled")
        EnableDisableControl(txtAmountRecovered3, "Enabled")
        EnableDisableControl(txtAmountRecovered4, "Enabled")
        EnableDisableControl(txtAmountRecovered5, "Enabled")
        EnableDisableControl(txtAmountRecovered6, "Enabled")
        EnableDisableControl(txtAmountRecovered7, "Enabled")
        EnableDisableControl(txtAmountRecovered8, "Enabled")
        EnableDisableControl(txtAmountRecovered9, "Enabled")
        EnableDisableControl(txtAmountRecovered10, "Enabled")
        EnableDisableControl(txtAmountRecovered11, "Enabled")
        EnableDisableControl(txtAmountRecovered12, "Enabled")

        Dim MyPanelSelection As New List(Of ObjectProperties)

        Select Case Condition
            ' Seven month-1 text boxes, each with a caption label linked to it through
            ' ObjParentName.
            Case 1
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtCostofCar1", .ObjLocation = 200, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtWearTear1", .ObjLocation = 114, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtHireCharges1", .ObjLocation = 114, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtSalaryofDriver1", .ObjLocation = 114, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtRunAndMaintain1", .ObjLocation = 114, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtAmountRecovered1", .ObjLocation = 114, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtValueofPerquisite1", .ObjLocation = 114, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "CostOfCarLabel", .ObjParentName = "txtCostofCar1", .ObjLocation = 15, .ObjText = "Cost of car (if owned)"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "WearandTearLabel", .ObjParentName = "txtWearTear1", .ObjLocation = 5, .ObjText = "Wear and tear generally 10% P.a."})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "HireChargesLabel", .ObjParentName = "txtHireCharges1", .ObjLocation = 5, .ObjText = "Hire charges (if hired)"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "SalaryofDriverLabel", .ObjParentName = "txtSalaryofDriver1", .ObjLocation = 5, .ObjText = "Salary of driver (if provided)"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "RunandMaintainLabel", .ObjParentName = "txtRunAndMaintain1", .ObjLocation = 5, .ObjText = "Running and maintenance by employer"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "AmountRecoveredLabel", .ObjParentName = "txtAmountRecovered1", .ObjLocation = 5, .ObjText = "Amount recovered from employee"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "ValueofPerquisiteLabel", .ObjParentName = "txtValueofPerquisite1", .ObjLocation = 5, .ObjText = "Value of perquisite"})

            ' The same rows as condition 1 without running and maintenance, and with 118 in place
            ' of 114.
            Case 2
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtCostofCar1", .ObjLocation = 200, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtWearTear1", .ObjLocation = 118, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtHireCharges1", .ObjLocation = 118, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtSalaryofDriver1", .ObjLocation = 118, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtAmountRecovered1", .ObjLocation = 118, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtValueofPerquisite1", .ObjLocation = 118, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "CostOfCarLabel", .ObjParentName = "txtCostofCar1", .ObjLocation = 15, .ObjText = "Cost of car (if owned)"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "WearandTearLabel", .ObjParentName = "txtWearTear1", .ObjLocation = 5, .ObjText = "Wear and tear generally 10% P.a."})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "HireChargesLabel", .ObjParentName = "txtHireCharges1", .ObjLocation = 5, .ObjText = "Hire charges (if hired)"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "SalaryofDriverLabel", .ObjParentName = "txtSalaryofDriver1", .ObjLocation = 5, .ObjText = "Salary of driver (if provided)"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "AmountRecoveredLabel", .ObjParentName = "txtAmountRecovered1", .ObjLocation = 5, .ObjText = "Amount recovered from employee"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "ValueofPerquisiteLabel", .ObjParentName = "txtValueofPerquisite1", .ObjLocation = 5, .ObjText = "Value of perquisite"})

            ' Four rows, all at 200; the driver-salary caption drops "(if provided)".
            Case 3
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtRunAndMaintain1", .ObjLocation = 200, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtSalaryofDriver1", .ObjLocation = 200, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtAmountRecovered1", .ObjLocation = 200, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtValueofPerquisite1", .ObjLocation = 200, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "RunandMaintainLabel", .ObjParentName = "txtRunAndMaintain1", .ObjLocation = 5, .ObjText = "Running and maintenance by employer"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "SalaryofDriverLabel", .ObjParentName = "txtSalaryofDriver1", .ObjLocation = 5, .ObjText = "Salary of driver"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "AmountRecoveredLabel", .ObjParentName = "txtAmountRecovered1", .ObjLocation = 5, .ObjText = "Amount recovered from employee"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "ValueofPerquisiteLabel", .ObjParentName = "txtValueofPerquisite1", .ObjLocation = 5, .ObjText = "Value of perquisite"})

            ' A panel, the driver checkbox and the value box, plus Panel6 linked to pnlCubCap1 and
            ' two labels. Condition 6 returns an identical list.
            Case 5
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Panel", .ObjName = "pnlCubCap1", .ObjLocation = 250, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "CheckBox", .ObjName = "DriverCheckBox1", .ObjLocation = 350, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtValueofPerquisite1", .ObjLocation = 250, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Panel", .ObjName = "Panel6", .ObjParentName = "pnlCubCap1", .ObjLocation = 240, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "lblDriver", .ObjParentName = "DriverCheckBox1", .ObjLocation = -15, .ObjText = "Select if driver provided"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "ValueofPerquisiteLabel", .ObjParentName = "txtValueofPerquisite1", .ObjLocation = 5, .ObjText = "Value of perquisite"})

            Case 6
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Panel", .ObjName = "pnlCubCap1", .ObjLocation = 250, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "CheckBox", .ObjName = "DriverCheckBox1", .ObjLocation = 350, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtValueofPerquisite1", .ObjLocation = 250, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Panel", .ObjName = "Panel6", .ObjParentName = "pnlCubCap1", .ObjLocation = 240, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "lblDriver", .ObjParentName = "DriverCheckBox1", .ObjLocation = -15, .ObjText = "Select if driver provided"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "ValueofPerquisiteLabel", .ObjParentName = "txtValueofPerquisite1", .ObjLocation = 5, .ObjText = "Value of perquisite"})

            ' Disables all twelve recovered-amount boxes after the reset at the top, so the Enter
            ' fill-forward also skips them under this condition.
            Case 7
                EnableDisableControl(txtAmountRecovered1, "Disabled")
                EnableDisableControl(txtAmountRecovered2, "Disabled")
                EnableDisableControl(txtAmountRecovered3, "Disabled")
                EnableDisableControl(txtAmountRecovered4, "Disabled")
                EnableDisableControl(txtAmountRecovered5, "Disabled")
                EnableDisableControl(txtAmountRecovered6, "Disabled")
                EnableDisableControl(txtAmountRecovered7, "Disabled")
                EnableDisableControl(txtAmountRecovered8, "Disabled")
                EnableDisableControl(txtAmountRecovered9, "Disabled")
                EnableDisableControl(txtAmountRecovered10, "Disabled")
                EnableDisableControl(txtAmountRecovered11, "Disabled")
                EnableDisableControl(txtAmountRecovered12, "Disabled")

                ' Adds the expenditure pair and keeps the recovered and value boxes, with labels
                ' linked to their text boxes as in the other conditions.
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Panel", .ObjName = "pnlCubCap1", .ObjLocation = 200, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "CheckBox", .ObjName = "DriverCheckBox1", .ObjLocation = 200, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtExpendiure1", .ObjLocation = 114, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtOfficialExpenditure1", .ObjLocation = 114, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtAmountRecovered1", .ObjLocation = 114, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "RadTextBox", .ObjName = "txtValueofPerquisite1", .ObjLocation = 114, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Panel", .ObjName = "Panel6", .ObjParentName = "pnlCubCap1", .ObjLocation = 190, .ObjText = ""})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "lblDriver", .ObjParentName = "DriverCheckBox1", .ObjLocation = -15, .ObjText = "Select if driver provided"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "lblTotalExpen", .ObjParentName = "txtExpendiure1", .ObjLocation = -1, .ObjText = "Total expenditure incurred by employer"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "lblExpendOffPur", .ObjParentName = "txtOfficialExpenditure1", .ObjLocation = 5, .ObjText = "Expenditure for official purpose"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "AmountRecoveredLabel", .ObjParentName = "txtAmountRecovered1", .ObjLocation = 5, .ObjText = "Amount recovered from employee"})
                MyPanelSelection.Add(New ObjectProperties With {.ObjType = "Label", .ObjName = "ValueofPerquisiteLabel", .ObjParentName = "txtValueofPerquisite1", .ObjLocation = 5, .ObjText = "Value of perquisite"})

        End Select

        ' Controls are changed here only through the hide call and the enabled state; the list
        ' itself is applied by the caller.
        Return MyPanelSelection
    End Function

    ''' <summary>
    ''' Action is compared as text and case is ignored under Option Compare Text, so "enabled" also
    ''' matches. Any other string changes nothing but still pumps messages.
    ''' </summary>
    Public Sub EnableDisableControl(ByVal obj As RadTextBox, ByVal Action As String)
        ' The enabled state and the colour always change together, so the colour reflects whether
        ' the box accepts input.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If

        ' Processes pending window messages so the colour change paints at once. Queued input
        ' handlers can also run before this returns, and PanelSelection triggers this twelve or
        ' twenty-four times per call.
        System.Windows.Forms.Application.DoEvents()
    End Sub

#End Region

End Class

' Edit form for one movable-asset perquisite, laid out as twelve numbered rows, each with a
' facility dropdown, a rent-paid box and an amount box. The constructor stores the caller's
' perquisite name, property type, asset cost and parent reference, and Load then binds and locks
' the dropdowns, fills the rows and applies the checkbox state. Typing a value and pressing Enter
' copies it down into the same field of every later enabled row. Option Compare Text makes string
' equality in this class case-insensitive.
Option Compare Text
Imports System.Text.RegularExpressions
Partial Public Class frmUseOfMovableAssetInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Public PerquisiteName As String = ""
    Public PropertyType As Integer = 0
    Public ActualCostOfAsset As Double = 0
    Dim IsFormLoaded As Boolean = False
    ''' <summary>
    ''' The deductee ID is read from settings once, when the form object is created.
    ''' </summary>
    Private empid As String = My.Settings.G_DeducteeID
    Dim SalaryObject As DataAccessLayer.ClsDLSalaryDetails = New DataAccessLayer.ClsDLSalaryDetails(empid, gCurrentFinyear, False)
    Public ParentRefID As String = ""
    ''' <summary>
    ''' Field initializers run before the body of New, so this object is built while ParentRefID and
    ''' PerquisiteName still hold their declared initial values, not the ones the constructor
    ''' assigns later.
    ''' </summary>
    Public UseOfMovableAssetInfoPerquisiteDetails As DataAccessLayer.ClsClientUseOfMovableAssetInfoPerquisiteDetails2021 = New DataAccessLayer.ClsClientUseOfMovableAssetInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
    ''' <summary>
    ''' Twelve slots, indexes 0 to 11, one error provider for each amount box.
    ''' </summary>
    Dim ErrProv(11) As ErrorProvider
    Dim SelectedTextBox As String = ""
    Public AutoValueSender As Boolean = False
    Private Sub frmFreeEducationInfoPerquisite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        ' KeyPreview routes key presses to the form's KeyDown handler before the focused control
        ' sees them, which lets Escape and Enter work from any field.
        Me.KeyPreview = True
        AddErrorProvider1(txtAmoRec1, ErrProv, 0)
        AddErrorProvider1(txtAmoRec2, ErrProv, 1)
        AddErrorProvider1(txtAmoRec3, ErrProv, 2)
        AddErrorProvider1(txtAmoRec4, ErrProv, 3)
        AddErrorProvider1(txtAmoRec5, ErrProv, 4)
        AddErrorProvider1(txtAmoRec6, ErrProv, 5)
        AddErrorProvider1(txtAmoRec7, ErrProv, 6)
        AddErrorProvider1(txtAmoRec8, ErrProv, 7)
        AddErrorProvider1(txtAmoRec9, ErrProv, 8)
        AddErrorProvider1(txtAmoRec10, ErrProv, 9)
        AddErrorProvider1(txtAmoRec11, ErrProv, 10)
        AddErrorProvider1(txtAmoRec12, ErrProv, 11)
        txtActualCostOfAsset.Text = CheckNumericValue(ActualCostOfAsset)
        ' IsFormLoaded stays False while the fill steps below run, and only becomes True once they
        ' are done.
        IsFormLoaded = False
        ' The dropdowns are bound and set to PropertyType before the row data is filled.
        FacilityProvidertypes()
        PerquisiteUseOfMovableAssetInfoFill()
        ' The checkbox handler is called directly, with Nothing as event args, to apply the
        ' initial checkbox state once the data is in place.
        CheckBox1_CheckStateChanged(CheckBox1, Nothing)
        IsFormLoaded = True
    End Sub
    Private Sub txtTaxResearch1_GotFocus(sender As Object, e As EventArgs) Handles _
        ddFacilityProvided1.GotFocus, ddFacilityProvided2.GotFocus, ddFacilityProvided3.GotFocus, ddFacilityProvided4.GotFocus, ddFacilityProvided5.GotFocus, ddFacilityProvided6.GotFocus, ddFacilityProvided7.GotFocus, ddFacilityProvided8.GotFocus, ddFacilityProvided9.GotFocus, ddFacilityProvided10.GotFocus, ddFacilityProvided11.GotFocus, ddFacilityProvided12.GotFocus,
        txtRentPaid1.GotFocus, txtRentPaid2.GotFocus, txtRentPaid3.GotFocus, txtRentPaid4.GotFocus, txtRentPaid5.GotFocus, txtRentPaid6.GotFocus, txtRentPaid7.GotFocus, txtRentPaid8.GotFocus, txtRentPaid9.GotFocus, txtRentPaid10.GotFocus, txtRentPaid11.GotFocus, txtRentPaid12.GotFocus,
        txtAmoRec1.GotFocus, txtAmoRec2.GotFocus, txtAmoRec3.GotFocus, txtAmoRec4.GotFocus, txtAmoRec5.GotFocus, txtAmoRec6.GotFocus, txtAmoRec7.GotFocus, txtAmoRec8.GotFocus, txtAmoRec9.GotFocus, txtAmoRec10.GotFocus, txtAmoRec11.GotFocus, txtAmoRec12.GotFocus
        ' Remembers the name of the last focused row control, for example "txtRentPaid3", so the
        ' Enter handler can find it again by name.
        SelectedTextBox = CStr(sender.name)
    End Sub
    Private Sub frmTribalScheduledAreaAllowance_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Enter copies the focused field's value down. Nothing is copied until some row control
        ' has received focus.
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            Dim CurrentControl As Control = Nothing
            Dim SelectedControl = Me.Controls.Find(SelectedTextBox, True)
            If SelectedControl.Length = 1 Then
                CurrentControl = SelectedControl(0)
            End If
            ' The copy is skipped if focus has since moved off the remembered control.
            If Not CurrentControl.ContainsFocus Then Exit Sub
            ' This is a default for control types not matched below. For each matched type, the
            ' value is re-read in that control's own form.
            Dim CurrentValue As Double = CheckNumericValue(CurrentControl.Text)

            If TypeOf CurrentControl Is Telerik.WinControls.UI.RadTextBox Then
                CurrentValue = CheckNumericValue(DirectCast(CurrentControl, Telerik.WinControls.UI.RadTextBox).Text)
            ElseIf TypeOf CurrentControl Is Telerik.WinControls.UI.RadDropDownList Then
                CurrentValue = DirectCast(CurrentControl, Telerik.WinControls.UI.RadDropDownList).SelectedIndex
            ElseIf TypeOf CurrentControl Is CheckBox Then
                CurrentValue = CInt(DirectCast(CurrentControl, CheckBox).Checked)
            End If

            Dim ControlName As String = ""
            ' The name is split into a row number and a field prefix. "txtRentPaid3" gives Finder
            ' = 3 and TextFind = "txtRentPaid".
            Dim Finder As Integer = CInt(Regex.Match(SelectedTextBox, "\d+").Value)
            Dim TextFind As String = Regex.Replace(SelectedTextBox, "\d+", "")
            ' Only direct children of Panel1 are searched, so row controls must sit in Panel1
            ' itself to receive copies.
            For Each ctlcontrol As Control In Me.Panel1.Controls
                ControlName = CStr(Regex.Replace(ctlcontrol.Name, "\d+", ""))
                If ControlName.ToLower = TextFind.ToLower Then

                    ' Only rows numbered above the source row receive the value, and disabled rows
                    ' are left alone. Enter in txtRentPaid3 holding "1500" writes 1500 into
                    ' txtRentPaid4 through txtRentPaid12 wherever they are enabled.
                    If CInt(Regex.Match(ctlcontrol.Name, "\d+").Value) > Finder Then
                        If ctlcontrol.Enabled = True Then
                            If TypeOf ctlcontrol Is Telerik.WinControls.UI.RadTextBox Then
                                ' AutoValueSender is raised before each write, so change handlers
                                ' can tell an automatic copy from user input.
                                AutoValueSender = True
                                ctlcontrol.Text = CStr(CurrentValue)

                            ElseIf TypeOf ctlcontrol Is Telerik.WinControls.UI.RadDropDownList Then
                                AutoValueSender = True
                                DirectCast(ctlcontrol, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = CInt(CurrentValue)
                            ElseIf TypeOf CurrentControl Is CheckBox Then
                                AutoValueSender = True
                                DirectCast(ctlcontrol, CheckBox).Checked = CBool(CurrentValue)
                            End If
                        End If

                    End If
                End If
            Next
        End If
        ' Cleared on every key press, so the flag never outlives one copy pass.
        AutoValueSender = False
    End Sub
    Public Sub New(ByVal PerquisiteNameProvider As String, SelectedPropertyType As Integer, ByVal InputValueOfActualCostOfAsset As Double, SelectedParentRefID As String)
        ' This call is required by the designer.
        InitializeComponent()
        ParentRefID = SelectedParentRefID
        PerquisiteName = PerquisiteNameProvider
        PropertyType = SelectedPropertyType
        ActualCostOfAsset = InputValueOfActualCostOfAsset
        NameOfPerquisitetxt.Text = PerquisiteNameProvider

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        ' Non-numeric input becomes 0, so "abc" gives 0 and "12.5" gives 12.5.
        CheckNumericValue = CDbl(IIf(IsNumeric(strValue), strValue, 0))
    End Function
    Public Sub EnableDisableControl(ByVal obj As Telerik.WinControls.UI.RadTextBox, ByVal Action As String)
        ' Under Option Compare Text, "enabled" also matches. Any action other than the two handled
        ' here leaves the box unchanged.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' DoEvents processes pending window messages, so the colour change is painted right away.
        Application.DoEvents()
    End Sub
    Public Sub FillDropdowns(ByVal obj As Telerik.WinControls.UI.RadDropDownList, ByVal dt As DataTable)
        ' Each dropdown gets its own copied table wrapped in a new view, so the twelve lists are
        ' not bound to one shared source. The table must have "Name" and "ID" columns.
        obj.DataSource = New DataView(dt.Copy())
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
    End Sub
    ''' <summary>
    ''' All twelve dropdowns show the same facility types, are set to the caller's PropertyType
    ''' index, and are disabled, so the user cannot change the facility type on any row.
    ''' </summary>
    Public Sub FacilityProvidertypes()
        FillDropdowns(ddFacilityProvided1, UseOfMovableAssetInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided2, UseOfMovableAssetInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided3, UseOfMovableAssetInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided4, UseOfMovableAssetInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided5, UseOfMovableAssetInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided6, UseOfMovableAssetInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided7, UseOfMovableAssetInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided8, UseOfMovableAssetInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided9, UseOfMovableAssetInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided10, UseOfMovableAssetInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided11, UseOfMovableAssetInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided12, UseOfMovableAssetInfoPerquisiteDetails.FacilityProvidertypes)
        ddFacilityProvided1.SelectedIndex = PropertyType
        ddFacilityProvided1.Enabled = False
        ddFacilityProvided2.SelectedIndex = PropertyType
        ddFacilityProvided2.Enabled = False
        ddFacilityProvided3.SelectedIndex = PropertyType
        ddFacilityProvided3.Enabled = False
        ddFacilityProvided4.SelectedIndex = PropertyType
        ddFacilityProvided4.Enabled = False
        ddFacilityProvided5.SelectedIndex = PropertyType
        ddFacilityProvided5.Enabled = False
        ddFacilityProvided6.SelectedIndex = PropertyType
        ddFacilityProvided6.Enabled = False
        ddFacilityProvided7.SelectedIndex = PropertyType
        ddFacilityProvided7.Enabled = False
        ddFacilityProvided8.SelectedIndex = PropertyType
        ddFacilityProvided8.Enabled = False
        ddFacilityProvided9.SelectedIndex = PropertyType
        ddFacilityProvided9.Enabled = False
        ddFacilityProvided10.SelectedIndex = PropertyType
        ddFacilityProvided10.Enabled = False
        ddFacilityProvided11.SelectedIndex = PropertyType
        ddFacilityProvided11.Enabled = False
        ddFacilityProvided12.SelectedIndex = PropertyType
        ddFacilityProvided12.Enabled = False
    End Sub
End Class

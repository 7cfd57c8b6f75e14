' Runs a perquisite entry form with twelve numbered rows of amount boxes, salary boxes and
' facility dropdowns, and lets the user copy one row's value into the later rows. The constructor
' builds the salary and perquisite data objects and a twelve-slot error-provider array before
' InitializeComponent, then stores the caller's perquisite name and parent reference. Load gives
' each amount box its own error-provider slot, then fills the dropdowns and existing data while
' IsFormLoaded is False. GotFocus records the focused control's name, and KeyDown reads it so
' Enter copies that control's value onward. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class frmLunchRefreshmentInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmLunchRefreshmentInfoPerquisite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.KeyPreview = True
        ' Indexes 0 to 11 match the twelve slots created in the constructor, one slot per amount
        ' box.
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
        Me.Height = 560
        Me.Width = 753


        ' IsFormLoaded stays False while the two fill routines run and becomes True only after
        ' both finish.
        IsFormLoaded = False

        FacilityProvidertypes()

        PerquisiteLunchRefreshmentInfoFill()

        IsFormLoaded = True
    End Sub

    Private Sub txtTaxResearch1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSalary3.GotFocus, txtSalary6.GotFocus, txtSalary2.GotFocus, txtAmoRec12.GotFocus, txtSalary12.GotFocus,
            ddFacilityProvided12.GotFocus, ddFacilityProvided11.GotFocus, ddFacilityProvided10.GotFocus, ddFacilityProvided9.GotFocus,
            ddFacilityProvided8.GotFocus, ddFacilityProvided7.GotFocus, ddFacilityProvided6.GotFocus, ddFacilityProvided5.GotFocus,
            ddFacilityProvided4.GotFocus, ddFacilityProvided3.GotFocus, ddFacilityProvided2.GotFocus, ddFacilityProvided1.GotFocus,
            txtAmoRec1.GotFocus, txtSalary1.GotFocus, txtAmoRec11.GotFocus, txtAmoRec10.GotFocus, txtSalary11.GotFocus, txtsalary10.GotFocus,
            txtAmoRec9.GotFocus, txtAmoRec5.GotFocus, txtSalary9.GotFocus, txtsalary5.GotFocus, txtAmoRec8.GotFocus, txtAmoRec4.GotFocus,
            txtSalary8.GotFocus, txtSalary4.GotFocus, txtAmoRec7.GotFocus, txtAmoRec3.GotFocus, txtAmoRec6.GotFocus, txtAmoRec2.GotFocus,
            txtSalary7.GotFocus
        ' The name is stored rather than the control, and KeyDown looks the control up again by
        ' this name.
        SelectedTextBox = (sender).name
    End Sub

    Private Sub frmLunchRefreshmentInfoPerquisite_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.Enter And (SelectedTextBox) <> "" Then
            Dim ctl As Control = Nothing
            ' Find searches nested containers, and a control is taken only when exactly one match
            ' exists.
            Dim ctls = Me.Controls.Find(SelectedTextBox, True)
            If ctls.Length = 1 Then
                ctl = ctls(0)
            End If
            If Not ctl.ContainsFocus Then Exit Sub

            ' A dropdown contributes its selected index. A checkbox contributes its Checked value
            ' as a Double, so True becomes -1 and converts back to True when assigned.
            Dim val As Double = CheckNumericValue((ctl).Text)
            If TypeOf ctl Is RadTextBox Then
                val = CheckNumericValue(CType(ctl, RadTextBox).Text)
            ElseIf TypeOf ctl Is RadDropDownList Then
                val = CType(ctl, RadDropDownList).SelectedIndex
            ElseIf TypeOf ctl Is CheckBox Then
                val = CType(ctl, CheckBox).Checked
            End If

            Dim CTRLDtl As String = ""

            ' For "txtAmoRec3", SRNO is 3 and the stripped name is "txtAmoRec". For
            ' "ddFacilityProvided12", SRNO is 12 and the name is "ddFacilityProvided".
            Dim SRNO As Int32 = CInt(System.Text.RegularExpressions.Regex.Match(SelectedTextBox, "\d+").Value)
            Dim SelectedControlName As String = System.Text.RegularExpressions.Regex.Replace(SelectedTextBox, "\d+", "")

            ' Only direct children of Panel1 are scanned.
            For Each cond As Control In Panel1.Controls
                CTRLDtl = System.Text.RegularExpressions.Regex.Replace(cond.Name, "\d+", "")
                ' Lowercasing lets "txtsalary10" match "txtSalary".
                If CTRLDtl.ToLower = SelectedControlName.ToLower Then
                    ' Only higher-numbered rows change. Pressing Enter on txtAmoRec3 holding 500
                    ' writes 500 into every enabled txtAmoRec box from 4 to 12.
                    If CInt(System.Text.RegularExpressions.Regex.Match(cond.Name, "\d+").Value) > SRNO Then
                        If cond.Enabled Then
                            If TypeOf cond Is RadTextBox Then
                                ' AutoValueSender is raised before each programmatic assignment
                                ' and cleared once the handler ends.
                                AutoValueSender = True
                                cond.Text = val
                            ElseIf TypeOf cond Is RadDropDownList Then
                                AutoValueSender = True
                                CType(cond, RadDropDownList).SelectedIndex = val
                            ElseIf TypeOf ctl Is CheckBox Then
                                AutoValueSender = True
                                CType(cond, CheckBox).Checked = val
                            End If
                        End If
                    End If
                End If
            Next
        End If
        AutoValueSender = False
    End Sub

    Public Sub New(ByVal PerquisiteNameProvider As String, ByVal SelectedParentRefID As String)
        ' The details object below is built while ParentRefID and PerquisiteName are still blank.
        ' The caller's values are stored only after InitializeComponent.
        PerquisiteName = ""
        IsFormLoaded = False
        empid = My.Settings.G_DeducteeID
        SalaryObject = New ClsDLSalaryDetails(empid, gCurrentFinyear, False)

        ParentRefID = ""
        LunchRefreshmentInfoPerquisiteDetails = New ClsClientLunchRefreshmentInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)

        ' The upper bound of 11 gives twelve slots, indices 0 to 11.
        ErrProv = New System.Windows.Forms.ErrorProvider(11) {}

        SelectedTextBox = ""
        AutoValueSender = False
        InitializeComponent()
        ParentRefID = SelectedParentRefID
        PerquisiteName = PerquisiteNameProvider
        NameOfPerquisitetxt.Text = PerquisiteNameProvider
    End Sub

    Public Function CheckNumericValue(ByVal strValue As Object) As Double
        ' Non-numeric input yields 0, so "abc" gives 0 and "12.5" gives 12.5.
        Return IIf(IsNumeric(strValue), strValue, 0)
    End Function

    Public Sub EnableDisableControl(ByVal obj As RadTextBox, ByVal Action As String)
        ' Any other Action string leaves the box unchanged, and matching ignores case under Option
        ' Compare Text.
        If Action = "Enabled" Then
            obj.Enabled = True
            obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False
            obj.BackColor = Color.LightGray
        End If
        ' DoEvents processes pending window messages so the new colour is painted at once.
        Application.DoEvents()
    End Sub

    Public Sub FillDropdowns(ByVal obj As RadDropDownList, ByVal dt As DataTable)
        ' The list binds to a view over a copy of dt, showing the Name column and using ID as the
        ' value.
        obj.DataSource = New DataView(dt.Copy)
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
        obj.DropDownListElement.DropDownWidth = 450
    End Sub
End Class

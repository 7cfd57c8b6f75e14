' Edits twelve rows of gas, water and electricity perquisite figures, with row k mapped to index
' k-1 of the details object's arrays. GasWaterElectricityInfoFill rebuilds that object from
' ParentRefID, the current user and PerquisiteName, then pushes its arrays into the controls. It
' greys out the cost and recovered boxes of any row whose dropdown is at index 0. The TextChanged
' handlers for rows one to three work the other way: they clean the typed text, store the row,
' recompute its value and call GasWaterElectricityInfoSumFunc. Enter copies the focused control's
' value to later-numbered controls that share its name stem.
Option Compare Text
Partial Public Class frmGasWaterElectricityInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Set by the constructor. It is passed to the details object, and GasWaterElectricityInfoFill
    ''' does nothing while it is blank or only spaces.
    ''' </summary>
    Friend PerquisiteName As String = ""
    ''' <summary>
    ''' Gate for the TextChanged handlers: while it is False they return at once, so text written
    ''' into the boxes is neither cleaned nor stored.
    ''' </summary>
    Dim IsFormLoaded As Boolean = False
    ''' <summary>
    ''' Read from settings once, when the form instance is created, and then used to build
    ''' SalaryObject for the current financial year.
    ''' </summary>
    Dim empid As Long = My.Settings.G_DeducteeID
    Dim SalaryObject As DataAccessLayer.ClsDLSalaryDetails = New DataAccessLayer.ClsDLSalaryDetails(empid, modCommon.gCurrentFinyear, False)
    Dim ParentRefID As String = ""
    ''' <summary>
    ''' Field initializers run before the constructor body, so this instance is built while
    ''' ParentRefID and PerquisiteName still hold their initial values. GasWaterElectricityInfoFill
    ''' replaces it with one built from the values the constructor sets.
    ''' </summary>
    Dim GasWaterElectricityInfoPerquisiteDetails As New DataAccessLayer.ClsClientGasWaterElectricityInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)
    ''' <summary>
    ''' Twelve slots, index 0 to 11, each Nothing until something assigns it.
    ''' </summary>
    Dim ErrProv(11) As ErrorProvider
    ''' <summary>
    ''' Name of the control that Enter copies from; while it is empty, Enter does nothing.
    ''' </summary>
    Dim SelectedTextBox As String = ""

    ''' <summary>
    ''' Escape closes the form. Enter with a named control copies that control's value, as a number,
    ''' into every enabled control in Panel1 with the same name stem and a higher number.
    ''' </summary>
    Private Sub frmGasWaterElectricityInfoPerquisite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        Dim ProvideControl As Control
        Dim Controls
        Dim OriginalTextboxValue As Double
        If e.KeyCode = Keys.Enter And SelectedTextBox <> "" Then
            ProvideControl = Nothing
            ' Find with True searches nested containers as well. A control is only taken when
            ' exactly one name matches.
            Controls = Me.Controls.Find(SelectedTextBox, True)
            If Controls.Length = 1 Then
                ProvideControl = Controls(0)
            End If
            ' Copies only while focus is inside the named control, so a name left over from an
            ' earlier selection does nothing once focus has moved away.
            If Not ProvideControl.ContainsFocus Then Exit Sub
            ' First a generic numeric read of Text, then refined by control type; for any other
            ' control type, this numeric text value is what gets copied.
            OriginalTextboxValue = CheckNumericValue(ProvideControl.Text)
            If TypeOf ProvideControl Is Telerik.WinControls.UI.RadTextBox Then
                OriginalTextboxValue = CheckNumericValue(CType(ProvideControl, Telerik.WinControls.UI.RadTextBox).Text)
            ElseIf TypeOf ProvideControl Is Telerik.WinControls.UI.RadDropDownList Then
                ' The list position is copied, not the bound ID, so the target lists must hold the
                ' same items in the same order.
                OriginalTextboxValue = CType(ProvideControl, Telerik.WinControls.UI.RadDropDownList).SelectedIndex
            ElseIf TypeOf ProvideControl Is CheckBox Then
                ' VB converts True to -1 and False to 0; CBool below turns any nonzero value back
                ' into True.
                OriginalTextboxValue = CType(ProvideControl, CheckBox).Checked
            End If
            Dim controlLoopvariable As Control
            Dim IsnameofControlNop As String = ""
            ' For "txtSalary3", Numbervalue is 3 and Textvalue is "txtSalary". Only the first run
            ' of digits in the name counts.
            Dim Numbervalue = CInt(System.Text.RegularExpressions.Regex.Match(SelectedTextBox, "\d+").Value)
            Dim Textvalue = System.Text.RegularExpressions.Regex.Replace(SelectedTextBox, "\d+", "")
            ' Only direct children of Panel1 are visited, unlike the nested search that located
            ' the source control.
            For Each controlLoopvariable In Panel1.Controls
                IsnameofControlNop = System.Text.RegularExpressions.Regex.Replace(controlLoopvariable.Name, "\d+", "")
                ' Both sides are lowered, so copying from txtSalary3 also reaches the
                ' lowercase-named txtsalary5 and txtsalary10.
                If IsnameofControlNop.ToLower = Textvalue.ToLower Then
                    ' Only higher numbers receive the value: from row 3 it reaches rows 4 to 12,
                    ' never rows 1 and 2.
                    If CInt(System.Text.RegularExpressions.Regex.Match(controlLoopvariable.Name, "\d+").Value) > Numbervalue Then
                        ' Disabled boxes are skipped, which includes cost and recovered boxes
                        ' greyed out because their row's dropdown is at index 0.
                        If controlLoopvariable.Enabled = True Then
                            If TypeOf controlLoopvariable Is Telerik.WinControls.UI.RadTextBox Then
                                ' The Double becomes text (1200 becomes "1200"). Setting Text
                                ' raises TextChanged, so any row with a handler recomputes its
                                ' value and the totals.
                                controlLoopvariable.Text = OriginalTextboxValue
                            ElseIf TypeOf controlLoopvariable Is Telerik.WinControls.UI.RadDropDownList Then
                                CType(controlLoopvariable, Telerik.WinControls.UI.RadDropDownList).SelectedIndex = OriginalTextboxValue
                            ElseIf TypeOf ProvideControl Is CheckBox Then
                                CType(controlLoopvariable, CheckBox).Checked = CBool(OriginalTextboxValue)
                            End If

                        End If

                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Takes the perquisite name and parent reference, but does not rebuild the details object or
    ''' load data. GasWaterElectricityInfoFill must be called afterwards to use these values.
    ''' </summary>
    Public Sub New(PerquisiteNameProvider As String, SelectedParentRefID As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ParentRefID = SelectedParentRefID
        PerquisiteName = PerquisiteNameProvider
        ' Must follow InitializeComponent, which creates NameOfPerquisitetxt.
        CType(NameOfPerquisitetxt, Telerik.WinControls.UI.RadTextBoxBase).Text = PerquisiteNameProvider
    End Sub
    ''' <summary>
    ''' Returns 0 for anything IsNumeric rejects, such as "abc", blank text or Nothing, and
    ''' otherwise converts with CDbl: "12.5" gives 12.5. Both IsNumeric and CDbl follow the current
    ''' culture's separators.
    ''' </summary>
    Function CheckNumericValue(strValue As Object) As Double
        Return CDbl(IIf(IsNumeric(strValue), strValue, 0))
    End Function
    ''' <summary>
    ''' Only "Enabled" and "Disabled" have an effect, and because of Option Compare Text their case
    ''' does not matter. Any other string leaves the box unchanged. The box's value is kept either
    ''' way.
    ''' </summary>
    Sub EnableDisableControl(obj As Telerik.WinControls.UI.RadTextBox, Action As String)
        If Action = "Enabled" Then
            obj.Enabled = True : obj.BackColor = Color.White
        ElseIf Action = "Disabled" Then
            obj.Enabled = False : obj.BackColor = Color.LightGray
        End If
        ' Processes pending window messages so the colour change paints at once. This can also run
        ' other queued handlers part-way through GasWaterElectricityInfoFill.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Each list gets its own DataView over a copy of the table rather than a shared object. The
    ''' table must have "Name" and "ID" columns.
    ''' </summary>
    Public Sub FillDropdowns(obj As Telerik.WinControls.UI.RadDropDownList, dt As DataTable)
        obj.DataSource = New DataView(dt.Copy)
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
    End Sub
    ''' <summary>
    ''' Binds all twelve provider lists to the same provider table, reading the property once per
    ''' list. GasWaterElectricityInfoFill sets SelectedIndex from stored values, so these lists need
    ''' their items before that runs.
    ''' </summary>
    Sub FacilityProvidertypes()
        FillDropdowns(ddFacilityProvided1, GasWaterElectricityInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided2, GasWaterElectricityInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided3, GasWaterElectricityInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided4, GasWaterElectricityInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided5, GasWaterElectricityInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided6, GasWaterElectricityInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided7, GasWaterElectricityInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided8, GasWaterElectricityInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided9, GasWaterElectricityInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided10, GasWaterElectricityInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided11, GasWaterElectricityInfoPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided12, GasWaterElectricityInfoPerquisiteDetails.FacilityProvidertypes)

    End Sub
    ''' <summary>
    ''' Loads the stored figures for all twelve rows into the controls, sets each row's enabled
    ''' state from its dropdown, and then refreshes the totals.
    ''' </summary>
    Sub GasWaterElectricityInfoFill()
        ' With no perquisite name, the controls keep whatever they held and the details object is
        ' not rebuilt.
        If PerquisiteName.Trim = "" Then Exit Sub

        ' Replaces the field-level instance, so every later handler reads and writes this object.
        GasWaterElectricityInfoPerquisiteDetails = New DataAccessLayer.ClsClientGasWaterElectricityInfoPerquisiteDetails2021(ParentRefID, My.Settings.gCurrentUserID, PerquisiteName, False)


        ' The stored provider value is used directly as a list position, so it must fall within
        ' the bound list. Setting Text on the boxes below raises TextChanged, which only acts once
        ' IsFormLoaded is True.
        ddFacilityProvided1.SelectedIndex = GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(0)
        CType(txtSalary1, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(0)
        CType(txtAmoRec1, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0)
        CType(txtTP1, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(0)
        ' Index 0 greys out the cost and recovered boxes but leaves their loaded values in place.
        ' The value box is never toggled here.
        If ddFacilityProvided1.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary1, "Disabled")
            EnableDisableControl(txtAmoRec1, "Disabled")
        Else
            EnableDisableControl(txtSalary1, "Enabled")
            EnableDisableControl(txtAmoRec1, "Enabled")
        End If

        ddFacilityProvided2.SelectedIndex = GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(1)
        CType(txtSalary2, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(1)
        CType(txtAmoRec2, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1)
        CType(txtTP2, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(1)
        If ddFacilityProvided2.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary2, "Disabled")
            EnableDisableControl(txtAmoRec2, "Disabled")
        Else
            EnableDisableControl(txtSalary2, "Enabled")
            EnableDisableControl(txtAmoRec2, "Enabled")
        End If

        ddFacilityProvided3.SelectedIndex = GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(2)
        CType(txtSalary3, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(2)
        CType(txtAmoRec3, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2)
        CType(txtTP3, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(2)
        If ddFacilityProvided3.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary3, "Disabled")
            EnableDisableControl(txtAmoRec3, "Disabled")
        Else
            EnableDisableControl(txtSalary3, "Enabled")
            EnableDisableControl(txtAmoRec3, "Enabled")
        End If

        ddFacilityProvided4.SelectedIndex = GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(3)
        CType(txtSalary4, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(3)
        CType(txtAmoRec4, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(3)
        CType(txtTP4, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(3)
        If ddFacilityProvided4.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary4, "Disabled")
            EnableDisableControl(txtAmoRec4, "Disabled")
        Else
            EnableDisableControl(txtSalary4, "Enabled")
            EnableDisableControl(txtAmoRec4, "Enabled")
        End If

        ddFacilityProvided5.SelectedIndex = GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(4)
        ' The lowercase control name txtsalary5 is used as declared; txtsalary10 below is the
        ' same.
        CType(txtsalary5, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(4)
        CType(txtAmoRec5, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(4)
        CType(txtTP5, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(4)
        If ddFacilityProvided5.SelectedIndex = 0 Then
            EnableDisableControl(txtsalary5, "Disabled")
            EnableDisableControl(txtAmoRec5, "Disabled")
        Else
            EnableDisableControl(txtsalary5, "Enabled")
            EnableDisableControl(txtAmoRec5, "Enabled")
        End If

        ddFacilityProvided6.SelectedIndex = GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(5)
        CType(txtSalary6, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(5)
        CType(txtAmoRec6, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(5)
        CType(txtTP6, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(5)
        If ddFacilityProvided6.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary6, "Disabled")
            EnableDisableControl(txtAmoRec6, "Disabled")
        Else
            EnableDisableControl(txtSalary6, "Enabled")
            EnableDisableControl(txtAmoRec6, "Enabled")
        End If

        ddFacilityProvided7.SelectedIndex = GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(6)
        CType(txtSalary7, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(6)
        CType(txtAmoRec7, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(6)
        CType(txtTP7, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(6)
        If ddFacilityProvided7.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary7, "Disabled")
            EnableDisableControl(txtAmoRec7, "Disabled")
        Else
            EnableDisableControl(txtSalary7, "Enabled")
            EnableDisableControl(txtAmoRec7, "Enabled")
        End If

        ddFacilityProvided8.SelectedIndex = GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(7)
        CType(txtSalary8, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(7)
        CType(txtAmoRec8, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(7)
        CType(txtTP8, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(7)
        If ddFacilityProvided8.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary8, "Disabled")
            EnableDisableControl(txtAmoRec8, "Disabled")
        Else
            EnableDisableControl(txtSalary8, "Enabled")
            EnableDisableControl(txtAmoRec8, "Enabled")
        End If

        ddFacilityProvided9.SelectedIndex = GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(8)
        CType(txtSalary9, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(8)
        CType(txtAmoRec9, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(8)
        CType(txtTP9, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(8)
        If ddFacilityProvided9.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary9, "Disabled")
            EnableDisableControl(txtAmoRec9, "Disabled")
        Else
            EnableDisableControl(txtSalary9, "Enabled")
            EnableDisableControl(txtAmoRec9, "Enabled")
        End If

        ddFacilityProvided10.SelectedIndex = GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(9)
        CType(txtsalary10, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(9)
        CType(txtAmoRec10, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(9)
        CType(txtTP10, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(9)
        If ddFacilityProvided10.SelectedIndex = 0 Then
            EnableDisableControl(txtsalary10, "Disabled")
            EnableDisableControl(txtAmoRec10, "Disabled")
        Else
            EnableDisableControl(txtsalary10, "Enabled")
            EnableDisableControl(txtAmoRec10, "Enabled")
        End If

        ddFacilityProvided11.SelectedIndex = GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(10)
        CType(txtSalary11, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(10)
        CType(txtAmoRec11, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(10)
        CType(txtTP11, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(10)
        If ddFacilityProvided11.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary11, "Disabled")
            EnableDisableControl(txtAmoRec11, "Disabled")
        Else
            EnableDisableControl(txtSalary11, "Enabled")
            EnableDisableControl(txtAmoRec11, "Enabled")
        End If

        ddFacilityProvided12.SelectedIndex = GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(11)
        CType(txtSalary12, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(11)
        CType(txtAmoRec12, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(11)
        CType(txtTP12, Telerik.WinControls.UI.RadTextBoxBase).Text = GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(11)
        If ddFacilityProvided12.SelectedIndex = 0 Then
            EnableDisableControl(txtSalary12, "Disabled")
            EnableDisableControl(txtAmoRec12, "Disabled")
        Else
            EnableDisableControl(txtSalary12, "Enabled")
            EnableDisableControl(txtAmoRec12, "Enabled")
        End If
        ' Totals are refreshed once, after all twelve rows are loaded.
        GasWaterElectricityInfoSumFunc()
    End Sub
    ''' <summary>
    ''' Row 1, index 0. A change to its cost, recovered or value box cleans the text, stores the row
    ''' and recomputes the value and totals.
    ''' </summary>
    Private Sub txtSalary1_TextChanged(sender As Object, e As EventArgs) Handles txtTP1.TextChanged, txtAmoRec1.TextChanged, txtSalary1.TextChanged
        If IsFormLoaded = False Then Exit Sub
        ' None of the three box names contain "NOP" or "ddFacilityProvided", so the clean-up runs
        ' for each of them. String.Contains is case-sensitive whatever Option Compare says.
        If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
            ' Regex is case-sensitive whatever Option Compare says, so only lowercase letters and
            ' runs of non-word characters but the point go. Commas and signs are non-word, so
            ' "1,200" becomes 1200 and "-50" becomes 50. Uppercase letters stay and make the value
            ' 0 through CheckNumericValue. Changing sender.Text raises this handler again.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        ' The dropdown is not in this handler's list, so a new provider choice is only stored when
        ' one of the row's boxes changes.
        GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(0) = CDbl(ddFacilityProvided1.SelectedIndex)
        GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(0) = CheckNumericValue(CType(txtSalary1, Telerik.WinControls.UI.RadTextBoxBase).Text)
        GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(0) = CheckNumericValue(CType(txtAmoRec1, Telerik.WinControls.UI.RadTextBoxBase).Text)
        ' A cost of 1200 and recovered amount of 200 give NonNegativeValue(1000). Because txtTP1
        ' is also handled here, any typing in it is replaced by this figure, and the write enters
        ' this handler again.
        CType(txtTP1, Telerik.WinControls.UI.RadTextBoxBase).Text = NonNegativeValue(CheckNumericValue(CType(txtSalary1, Telerik.WinControls.UI.RadTextBoxBase).Text) - CheckNumericValue(CType(txtAmoRec1, Telerik.WinControls.UI.RadTextBoxBase).Text))
        ' The value stored is read back from the box after the write, not taken from the
        ' subtraction.
        GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(0) = CheckNumericValue(CType(txtTP1, Telerik.WinControls.UI.RadTextBoxBase).Text)
        ' Totals are refreshed on every change, including the nested pass caused by writing
        ' txtTP1.
        GasWaterElectricityInfoSumFunc()
    End Sub
    ''' <summary>
    ''' Same steps as row 1, for row 2 at index 1.
    ''' </summary>
    Private Sub txtSalary2_TextChanged(sender As Object, e As EventArgs) Handles txtTP2.TextChanged, txtAmoRec2.TextChanged, txtSalary2.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
            ' Same clean-up as row 1: lowercase letters and non-word runs other than the point are
            ' stripped, and changing sender.Text raises this handler again.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(1) = CDbl(ddFacilityProvided2.SelectedIndex)
        GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(1) = CheckNumericValue(CType(txtSalary2, Telerik.WinControls.UI.RadTextBoxBase).Text)
        GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(1) = CheckNumericValue(CType(txtAmoRec2, Telerik.WinControls.UI.RadTextBoxBase).Text)
        ' For example, a cost of 500 and recovered amount of 800 give NonNegativeValue(-300).
        CType(txtTP2, Telerik.WinControls.UI.RadTextBoxBase).Text = NonNegativeValue(CheckNumericValue(CType(txtSalary2, Telerik.WinControls.UI.RadTextBoxBase).Text) - CheckNumericValue(CType(txtAmoRec2, Telerik.WinControls.UI.RadTextBoxBase).Text))
        GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(1) = CheckNumericValue(CType(txtTP2, Telerik.WinControls.UI.RadTextBoxBase).Text)
        GasWaterElectricityInfoSumFunc()
    End Sub
    ''' <summary>
    ''' Same steps as row 1, for row 3 at index 2.
    ''' </summary>
    Private Sub txtSalary3_TextChanged(sender As Object, e As EventArgs) Handles txtTP3.TextChanged, txtAmoRec3.TextChanged, txtSalary3.TextChanged
        If IsFormLoaded = False Then Exit Sub
        If sender.name.ToString.Contains("NOP") = False And sender.name.ToString.Contains("ddFacilityProvided") = False Then
            ' Same clean-up as row 1, applied to whichever of the row 3 boxes changed.
            If Not IsNumeric(sender.Text) OrElse System.Text.RegularExpressions.Regex.IsMatch(sender.Text, "[a-z]|[^\w.]+") Then sender.Text = CheckNumericValue(System.Text.RegularExpressions.Regex.Replace(sender.Text, "[a-z]|[^\w.]+", ""))
        End If
        GasWaterElectricityInfoPerquisiteDetails.MonthlyFacilityProviderId(2) = CDbl(ddFacilityProvided3.SelectedIndex)
        GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountPaidOrManufacturingCost(2) = CheckNumericValue(CType(txtSalary3, Telerik.WinControls.UI.RadTextBoxBase).Text)
        GasWaterElectricityInfoPerquisiteDetails.MonthlyAmountRecoveredFromEmployee(2) = CheckNumericValue(CType(txtAmoRec3, Telerik.WinControls.UI.RadTextBoxBase).Text)
        CType(txtTP3, Telerik.WinControls.UI.RadTextBoxBase).Text = NonNegativeValue(CheckNumericValue(CType(txtSalary3, Telerik.WinControls.UI.RadTextBoxBase).Text) - CheckNumericValue(CType(txtAmoRec3, Telerik.WinControls.UI.RadTextBoxBase).Text))
        GasWaterElectricityInfoPerquisiteDetails.MonthlyPerquisiteValue(2) = CheckNumericValue(CType(txtTP3, Telerik.WinControls.UI.RadTextBoxBase).Text)
        ' Totals are refreshed after the row 3 arrays are updated.
        GasWaterElectricityInfoSumFunc()
    End Sub

End Class

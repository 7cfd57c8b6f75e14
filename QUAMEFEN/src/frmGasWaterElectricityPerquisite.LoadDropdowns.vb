' Prepares the gas, water and electricity perquisite form each time it loads. The load handler
' resets every check box and visible control in Panel2, resets Counter and binds the 24
' facility-provided dropdowns. It then calls GasWaterElectricityFill and TotalFieldLocation.
' IsFormLoaded stays False until the fill has returned.
Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class frmGasWaterElectricityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmGasWaterElectricityPerquisite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        ' The flag stays False through the reset, the dropdown binding and
        ' GasWaterElectricityFill, and becomes True only after all of them finish.
        IsFormLoaded = False
        ' Every check box in Panel2 is unchecked, whether or not it is visible.
        For Each ctrl As Control In Panel2.Controls
            If TypeOf ctrl Is CheckBox Then
                CType(ctrl, CheckBox).Checked = False
            End If
        Next
        ' Only controls that are visible at this point are changed. A RadTextBox that is already
        ' hidden keeps its text.
        For Each ctrl As Control In Panel2.Controls
            If ctrl.Visible = True Then
                If TypeOf ctrl Is RadTextBox Then
                    ctrl.Text = ""
                End If
                ctrl.Visible = False
            End If
        Next
        Counter = 0

        ' The dropdowns are bound before GasWaterElectricityFill runs.
        FacilityProvidertypes()

        Call GasWaterElectricityFill()
        IsFormLoaded = True
        ' Runs last, after the panel's controls have been reset and filled, and receives the
        ' panel's current height.
        TotalFieldLocation(Panel2.Height)
    End Sub


#Region "Dropdown Filling"


    ''' <summary>
    ''' The table must have "Name" and "ID" columns: Name is the text shown and ID is the selected
    ''' value. Each call builds its DataView over its own copy of the table, so dropdowns that share
    ''' one source never share a view.
    ''' </summary>
    Sub FillDropdowns(obj As Telerik.WinControls.UI.RadDropDownList, dt As DataTable)
        obj.DataSource = New DataView(dt.Copy())
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
    End Sub

    ''' <summary>
    ''' All 24 dropdowns take their items from the same FacilityProvidertypes table, so each offers
    ''' the same choices.
    ''' </summary>
    Sub FacilityProvidertypes()
        FillDropdowns(ddFacilityProvided1, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided2, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided3, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided4, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided5, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided6, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided7, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided8, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided9, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided10, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided11, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided12, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided13, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided14, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided15, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided16, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided17, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided18, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided19, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided20, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided21, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided22, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided23, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided24, GasWaterElectricityPerquisiteDetails.FacilityProvidertypes)
    End Sub


#End Region

End Class

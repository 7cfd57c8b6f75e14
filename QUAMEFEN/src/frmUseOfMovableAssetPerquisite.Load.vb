' Resets and repopulates the form's input panel each time the form loads. The Load handler first
' applies the background image and clears IsFormLoaded. It then wipes Panel2 by unchecking its
' checkboxes and hiding its visible controls, and zeroes Counter. Next it binds all 24 facility
' dropdowns through FacilityProvidertypes, runs EducationPerquisiteFill, and only then sets
' IsFormLoaded back to True before passing Panel2's height to TotalFieldLocation.
Partial Public Class frmUseOfMovableAssetPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmEducationPerquisite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)
        IsFormLoaded = False


        ' Every checkbox in Panel2 is unchecked, hidden ones included, because the next loop only
        ' touches controls that are currently visible.
        For Each ct As Control In Panel2.Controls
            If TypeOf ct Is CheckBox Then
                DirectCast(ct, CheckBox).Checked = False
            End If
        Next

        ' Only visible controls are changed here. Visible RadTextBoxes lose their text before
        ' being hidden, so a textbox that was already hidden keeps whatever text it held.
        For Each ct As Control In Me.Panel2.Controls
            If ct.Visible = True Then
                If TypeOf ct Is Telerik.WinControls.UI.RadTextBox Then
                    ct.Text = ""
                End If
                ct.Visible = False
            End If
        Next

        Counter = 0

        Call FacilityProvidertypes()
        Call EducationPerquisiteFill()
        IsFormLoaded = True
        TotalFieldLocation(Panel2.Height)
    End Sub

    ''' <summary>
    ''' Each dropdown gets a DataView over its own copy of the table, so a selection in one list
    ''' does not move the others. The table must have "Name" and "ID" columns for the display and
    ''' value bindings to resolve.
    ''' </summary>
    Public Sub FillDropdowns(obj As Telerik.WinControls.UI.RadDropDownList, dt As DataTable)
        obj.DataSource = New DataView(dt.Copy)
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
    End Sub

    ''' <summary>
    ''' All 24 dropdowns receive the same choice list, read from
    ''' UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes once per control.
    ''' </summary>
    Public Sub FacilityProvidertypes()
        Call FillDropdowns(ddFacilityProvided1, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided2, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided3, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided4, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided5, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided6, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided7, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided8, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided9, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided10, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided11, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided12, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided13, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided14, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided15, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided16, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided17, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided18, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided19, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided20, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided21, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided22, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided23, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
        Call FillDropdowns(ddFacilityProvided24, UseOfMovableAssetPerquisiteDetails.FacilityProvidertypes)
    End Sub
End Class

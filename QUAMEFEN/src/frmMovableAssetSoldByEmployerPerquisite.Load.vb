' When the form loads, it resets the entry panel and then fills it. Every checkbox in Panel2 is
' unchecked, and each visible control is blanked if it is a RadTextBox and then hidden. Counter is
' set back to zero. All 24 facility dropdowns are bound to the provider types, and
' MovablePerquisiteFill is called. Only after that is IsFormLoaded set to True, and
' TotalFieldLocation is given Panel2's height.
Imports System.ComponentModel.BackgroundWorker
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports TelerikData
Imports DataAccessLayer
Imports System.Data.SqlClient

Partial Public Class frmMovableAssetSoldByEmployerPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmMovablePerquisite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.Text = "Movable asset sold by employer"
        Me.KeyPreview = True

        IsFormLoaded = False ' Set check variable to false so while loading form no event will fire

        ' This loop ignores Visible, so checkboxes that are already hidden are also unchecked.
        For Each ctr As Control In Panel2.Controls
            If TypeOf ctr Is CheckBox Then DirectCast(ctr, CheckBox).Checked = False
        Next

        ' Only controls visible at load are touched here. A control that starts hidden keeps its
        ' text and stays hidden.
        For Each ctr1 As Control In Panel2.Controls
            If ctr1.Visible Then
                If TypeOf ctr1 Is RadTextBox Then ctr1.Text = ""

                ctr1.Visible = False

            End If
        Next

        ' Counter goes back to zero before MovablePerquisiteFill runs, so a reload starts from a
        ' known count.
        Counter = 0

        ' The dropdowns get their data sources before MovablePerquisiteFill runs, so that call
        ' finds the lists already populated.
        FacilityProvidertypes()

        MovablePerquisiteFill()

        ' The flag turns True only after the fill. Changes made while filling happen while it is
        ' still False.
        IsFormLoaded = True

        ' The panel height is read after hiding and filling, so it reflects the final layout.
        TotalFieldLocation(Panel2.Height)

    End Sub

    Sub FillDropdowns(obj As RadDropDownList, dt As DataTable)
        ' Each dropdown is bound to a DataView over its own copy of the table, not to one shared
        ' source. The table must have Name and ID columns.
        obj.DataSource = New DataView(dt.Copy)
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
    End Sub
    ''' <summary>
    ''' FacilityProvidertypes is read afresh for each of the 24 dropdowns.
    ''' </summary>
    Sub FacilityProvidertypes()
        FillDropdowns(ddFacilityProvided1, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided2, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided3, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided4, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided5, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided6, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided7, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided8, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided9, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided10, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided11, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided12, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided13, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided14, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided15, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided16, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided17, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided18, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided19, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided20, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided21, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided22, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided23, MovableAssetPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided24, MovableAssetPerquisiteDetails.FacilityProvidertypes)

    End Sub

End Class

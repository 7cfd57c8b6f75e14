' Resets the perquisite entry panel and fills its dropdowns when the form loads. Every checkbox in
' Panel2 is unchecked, then each visible control is hidden and visible text boxes are emptied.
' Counter is reset, the 24 facility dropdowns are bound to one shared list, and OtherFill runs.
' IsFormLoaded stays False during all of this and turns True only afterwards.
Imports DataAccessLayer
Partial Public Class frmAnyOtherPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmOtherPerquisite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        IsFormLoaded = False
        Me.KeyPreview = True

        ' Checkboxes are unchecked whether or not they are visible, before the next loop hides
        ' anything.
        For Each Control As Control In Panel2.Controls
            If TypeOf Control Is CheckBox Then
                CType(Control, CheckBox).Checked = False
            End If
        Next
        ' Only controls that are still visible are touched, so a text box that is already hidden
        ' keeps its text.
        For Each Control As Control In Panel2.Controls
            If Control.Visible = True Then
                If TypeOf Control Is Telerik.WinControls.UI.RadTextBox Then
                    Control.Text = ""
                End If
                Control.Visible = False
            End If
        Next
        ' Counter starts at zero before OtherFill runs.
        Counter = 0

        Call FacilityProvidertypes()
        OtherFill()
        IsFormLoaded = True
        ' Runs after the controls are hidden and OtherFill has finished, using the panel height at
        ' that point.
        Call TotalFieldLocation(Panel2.Height)
    End Sub


#Region "fill data"
    ''' <summary>
    ''' The table must have "Name" and "ID" columns. Copying it gives each dropdown its own view
    ''' over its own rows, so picking an item in one dropdown does not move the others.
    ''' </summary>
    Public Sub FillDropdowns(ByVal obj As Telerik.WinControls.UI.RadDropDownList, ByVal dt As DataTable)
        obj.DataSource = New DataView(dt.Copy)

        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
        obj.DropDownListElement.DropDownWidth = 350

    End Sub

    ''' <summary>
    ''' Every dropdown gets the same list of facility types, read again from FacilityProvidertypes
    ''' for each call.
    ''' </summary>
    Public Sub FacilityProvidertypes()
        FillDropdowns(ddFacilityProvided1, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided2, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided3, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided4, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided5, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided6, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided7, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided8, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided9, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided10, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided11, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided12, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided13, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided14, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided15, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided16, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided17, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided18, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided19, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided20, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided21, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided22, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided23, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided24, AnyOtherPerquisiteDetails2021.FacilityProvidertypes)

    End Sub
#End Region

End Class

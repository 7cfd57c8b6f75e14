' Resets the free-education perquisite form when it loads and binds its 24 facility dropdowns. The
' load handler unchecks every checkbox in Panel2, then clears and hides the visible controls
' there, before binding the dropdowns and calling EducationPerquisiteFill. IsFormLoaded stays
' False during these steps and is set True just before TotalFieldLocation runs.
' FacilityProvidertypes routes every dropdown through FillDropdowns, so each gets its own copy of
' the same table.
Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class frmFreeEducationPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmEducationPerquisite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        IsFormLoaded = False
        ' This pass covers every checkbox in Panel2, including hidden ones, so none keeps an
        ' earlier checked state.
        For Each ctl As Windows.Forms.Control In Panel2.Controls
            If TypeOf ctl Is CheckBox Then
                DirectCast(ctl, CheckBox).Checked = False
            End If
        Next

        ' Only controls that are visible are touched here. A hidden RadTextBox keeps its text, and
        ' every visible control, checkboxes included, ends up hidden.
        For Each ctl As Windows.Forms.Control In Panel2.Controls
            If ctl.Visible = True Then
                If TypeOf (ctl) Is Telerik.WinControls.UI.RadTextBox Then
                    ctl.Text = ""
                End If
                ctl.Visible = False
            End If
        Next
        Counter = 0
        ' The dropdowns are bound before EducationPerquisiteFill runs.
        FacilityProvidertypes()
        EducationPerquisiteFill()
        IsFormLoaded = True
        ' TotalFieldLocation receives the panel height after all the controls above have been
        ' reset and filled.
        TotalFieldLocation(Panel2.Height)
    End Sub
    Public Sub FillDropdowns(ByVal obj As RadDropDownList, ByVal dt As DataTable)
        ' Binding to a DataView over dt.Copy gives each dropdown its own table, so sorting or
        ' filtering one list leaves the others and dt unchanged.
        obj.DataSource = New DataView(dt.Copy)
        ' The table must have "Name" and "ID" columns, because the list shows Name and returns ID
        ' as the selected value.
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
        obj.DropDownListElement.DropDownWidth = 550
    End Sub


    Public Sub FacilityProvidertypes()
        ' All 24 dropdowns read the same FacilityProvidertypes source, and each one is bound to
        ' its own copy.
        FillDropdowns(ddFacilityProvided1, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided2, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided3, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided4, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided5, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided6, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided7, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided8, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided9, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided10, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided11, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided12, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided13, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided14, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided15, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided16, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided17, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided18, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided19, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided20, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided21, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided22, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided23, FreeEducationPerquisiteDetails.FacilityProvidertypes)
        FillDropdowns(ddFacilityProvided24, FreeEducationPerquisiteDetails.FacilityProvidertypes)
    End Sub

End Class

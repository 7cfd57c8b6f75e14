' Resets the form's panel of inputs, binds its facility dropdowns and then places the total field
' when the form loads. The load handler unchecks every checkbox in Panel2, hides each control
' still visible there, and clears the text of those that are RadTextBox controls. It then resets
' Counter, fills the twenty-four facility dropdowns through FillDropdowns, and calls
' LunchRefreshmentFill. IsFormLoaded stays False through all of these steps and becomes True just
' before TotalFieldLocation runs.
Imports TaxManCalculations
Imports Telerik.WinControls.UI
Imports Telerik.WindowsForms.PivotGrid
Imports Telerik.WinControls
Imports DataAccessLayer
Imports Telerik.WinControls.Layouts
Partial Public Class frmLunchRefreshmentPerquisite
    Inherits Telerik.WinControls.UI.RadForm

#Region "Declaration"
#End Region

    Private Sub frmLunchRefreshmentPerquisite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.IsFormLoaded = False
        For Each ctrl As Control In Panel2.Controls
            If TypeOf ctrl Is System.Windows.Forms.CheckBox Then DirectCast(ctrl, System.Windows.Forms.CheckBox).Checked = False
        Next
        ' Only controls visible at this point are touched; of those, only RadTextBox text is
        ' blanked, but every one of them is hidden whatever its type.
        For Each ctrl As Control In Panel2.Controls
            If ctrl.Visible = True Then
                If TypeOf ctrl Is Telerik.WinControls.UI.RadTextBox Then
                    ctrl.Text = ""
                End If
                ctrl.Visible = False
            End If

        Next
        ' Counter is reset before the fill calls so they start from zero rather than from any
        ' earlier value.
        Me.Counter = 0
        Me.FacilityProvidertypes()
        Me.LunchRefreshmentFill()
        Me.IsFormLoaded = True
        ' Runs last, after the fill steps, so it receives Panel2's height as it stands once
        ' loading has finished.
        TotalFieldLocation(Me.Panel2.Height)
    End Sub

    Public Sub FillDropdowns(ByVal obj As Telerik.WinControls.UI.RadDropDownList, ByVal dt As DataTable)
        ' Each call wraps a fresh copy of the table in its own DataView, so no two dropdowns share
        ' a view object even when they are given the same table; the table needs Name and ID
        ' columns for the two bindings below.
        obj.DataSource = New DataView(dt.Copy())
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
        ' The popup width is fixed at 450 pixels, independent of the control's own width.
        obj.DropDownListElement.DropDownWidth = 450
    End Sub

    Public Sub FacilityProvidertypes()
        ' All twenty-four dropdowns take the same source table, and FillDropdowns copies it on
        ' each call, giving twenty-four separate copies.
        Me.FillDropdowns(Me.ddFacilityProvided1, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided2, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided3, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided4, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided5, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided6, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided7, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided8, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided9, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided10, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided11, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided12, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided13, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided14, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided15, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided16, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided17, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided18, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided19, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided20, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided21, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided22, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided23, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
        Me.FillDropdowns(Me.ddFacilityProvided24, Me.LunchRefreshmentPerquisiteDetails.FacilityProvidertypes)
    End Sub

End Class

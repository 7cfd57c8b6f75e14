' Prepares the child education allowance form on load: it clears and hides the controls in Panel2,
' binds the children-count dropdowns to one shared lookup table, and then hands off to OtherFill
' and TotalFieldLocation. IsFormLoaded stays False throughout this setup and becomes True only
' after every list is filled.
Imports Telerik.WinControls
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data

Partial Public Class frmChildEducationAllowance
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmChildEducationAllowance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        IsFormLoaded = False
        KeyPreview = True
        ' Only direct children of Panel2 are visited, so checkboxes inside nested containers keep
        ' their state.
        For Each chk As Control In Panel2.Controls
            If TypeOf chk Is System.Windows.Forms.CheckBox Then
                DirectCast(chk, System.Windows.Forms.CheckBox).Checked = False
            End If
        Next
        ' A RadTextBox is emptied only if it is visible, so text in a box that was already hidden
        ' stays as it is.
        For Each ctrl As Control In Panel2.Controls
            If ctrl.Visible = True Then
                If TypeOf ctrl Is RadTextBox Then
                    ctrl.Text = ""
                End If
                ctrl.Visible = False
            End If
        Next
        ' Counter restarts at zero on every load, before any dropdown is filled.
        Counter = 0
        ChildernAllowanceType()
        OtherFill()
        IsFormLoaded = True
        ' This runs after every visible control in Panel2 has been hidden, so it receives the
        ' panel height as it stands after that reset.
        TotalFieldLocation(Panel2.Height)
    End Sub
    ''' <summary>
    ''' The table must have "Name" and "ID" columns, because those names are used as the display and
    ''' value members.
    ''' </summary>
    Sub FillDropdowns(obj As RadDropDownList, dt As DataTable)
        ' Each call copies the table and wraps it in a new DataView, so no two dropdowns share a
        ' data source object and their selections stay independent.
        obj.DataSource = New DataView(dt.Copy())
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
        obj.DropDownListElement.DropDownWidth = 250
    End Sub
    Sub ChildernAllowanceType()
        ' All 24 children-count dropdowns are bound to the same NoOfChildernTypes table, and each
        ' gets its own copy through FillDropdowns.
        Call FillDropdowns(ddlNoOfChildren1, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren2, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren3, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren4, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren5, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren6, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren7, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren8, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren9, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren10, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren11, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren12, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren13, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren14, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren15, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren16, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren17, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren18, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren19, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren20, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren21, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren22, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren23, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren24, ChildrenEducationAllowanceDetails2021.NoOfChildernTypes)
    End Sub


End Class

' Resets the form's entry panel on load and fills the 24 number-of-children dropdowns from one
' shared table. The load handler unchecks and hides the panel's controls, zeroes Counter and then
' calls ChildernAllowanceType, which binds each dropdown through FillDropdowns. IsFormLoaded stays
' False while the dropdowns are bound and turns True only once the other fills are done.
Imports DataAccessLayer
Imports Telerik.WinControls.UI
Partial Public Class frmChildHostelAllowance
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmChildHostelAllowance_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        IsFormLoaded = False
        Me.KeyPreview = True

        ' Unchecks every CheckBox in Panel2, whether it is visible or not.
        For Each ctrl As Control In Panel2.Controls
            If TypeOf ctrl Is CheckBox Then
                DirectCast(ctrl, CheckBox).Checked = False
            End If
        Next
        ' Hides every visible control, clearing a RadTextBox's text first; controls that were
        ' already hidden keep their text.
        For Each ctrl As Control In Panel2.Controls
            If ctrl.Visible = True Then
                If TypeOf ctrl Is RadTextBox Then
                    ctrl.Text = ""
                End If
                ctrl.Visible = False
            End If
        Next
        ' Counter goes back to 0 along with the hidden controls.
        Counter = 0

        ChildernAllowanceType()
        OtherFill()
        IsFormLoaded = True
        ' Runs after the controls are hidden, so the total fields are placed from the panel's
        ' reset height.
        TotalFieldLocation(Panel2.Height)
    End Sub
    ''' <summary>
    ''' Filling combobox 
    ''' </summary>
    ''' <param name="obj">The instance of the object</param>
    ''' <param name="dt">The table containing the data</param>
    Public Sub FillDropdowns(obj As RadDropDownList, dt As DataTable)
        ' Each list gets its own copy of the table, so changes to one list's data reach neither
        ' the source table nor the other lists. A dt of Nothing throws here.
        obj.DataSource = New DataView(dt.Copy)
        ' The table must have "Name" and "ID" columns for binding to work.
        obj.DisplayMember = "Name"
        obj.ValueMember = "ID"
        ' The open list is 250 pixels wide, whatever width the control has.
        obj.DropDownListElement.DropDownWidth = 250
    End Sub
    ''' <summary>
    ''' This function is used to fill ChildernAllowanceType
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ChildernAllowanceType()
        ' All 24 dropdowns are filled from the same NoOfChildernTypes table, each through its own
        ' copy.
        Call FillDropdowns(ddlNoOfChildren1, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren2, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren3, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren4, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren5, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren6, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren7, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren8, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren9, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren10, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren11, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren12, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren13, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren14, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren15, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren16, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren17, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren18, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren19, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren20, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren21, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren22, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren23, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
        Call FillDropdowns(ddlNoOfChildren24, ChildrenHostelAllowanceDetails2021.NoOfChildernTypes)
    End Sub
End Class

' On load, clears Panel2 by unchecking its checkboxes and blanking and hiding its visible
' controls, then resets Counter and refills it through FreeTransportFill with IsFormLoaded false,
' and places the totals by Panel2's height.
Partial Public Class frmFreeTransportPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmFreeTransport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        IsFormLoaded = False
        For Each ctrl As Control In Panel2.Controls
            If TypeOf ctrl Is CheckBox Then CType(ctrl, CheckBox).Checked = False

        Next
        For Each ctrl As Control In Panel2.Controls
            If ctrl.Visible = True Then
                ' Only visible RadTextBox controls have their text cleared; other visible controls
                ' are just hidden.
                If TypeOf ctrl Is Telerik.WinControls.UI.RadTextBox Then ctrl.Text = ""
                ctrl.Visible = False
            End If
        Next
        Counter = 0
        FreeTransportFill()
        IsFormLoaded = True
        TotalFieldLocation(Panel2.Height)
    End Sub
End Class

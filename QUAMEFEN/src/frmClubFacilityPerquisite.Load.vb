' Form load sets the background image, runs ClubFacilityFill while IsFormLoaded is False, then
' calls TotalFieldLocation with Panel2's height.
Partial Public Class frmClubFacilityPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmClubFacility_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        IsFormLoaded = False
        Call ClubFacilityFill()
        IsFormLoaded = True
        TotalFieldLocation(Panel2.Height)
    End Sub
End Class

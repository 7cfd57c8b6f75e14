Partial Public Class frmTravellingTouringPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'flag for indicating if the form is loaded or not

    '/// Event Which Fires When Form Is Loading 
    Private Sub frmTravelTourAccomodation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This runs before IsFormLoaded is cleared, so any event it raises meets whatever value
        ' the flag still holds from before.
        Call GlobalRevisedFunction.ChangeBackGroundImage(Me)
        'IsFormLoaded is a boolean variable, which has false as it's default value.
        IsFormLoaded = False

        ' The size is set on each load before the fill and before the totals are placed from
        ' Panel2's height.
        Me.Height = 560
        Me.Width = 753
        'Counter is assigned 0
        Counter = 0
        'procedure TravelTourAccomodationFill is called.
        TravelTourAccomodationFill()

        'IsFormLoaded is assigned True unconditionally
        'because from now onwards every event must be raised
        'despite the form is in its initial loading phase or not.
        IsFormLoaded = True

        ' This is done because of calling of Event on Size
        ' After checking the form loaded, then call for resize
        TotalFieldLocation(Panel2.Height)

    End Sub

End Class

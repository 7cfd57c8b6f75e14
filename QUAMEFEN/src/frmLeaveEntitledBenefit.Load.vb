' Runs once when the form loads: sets background, key preview and a fixed size, resets Counter,
' calls DomesticServantFill, then TotalFieldLocation with Panel2's height.
Imports System.Windows.Forms

Partial Public Class frmLeaveEntitledBenefit
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmDomesticServant_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ChangeBackGroundImage(Me)
        ' IsFormLoaded stays False for the whole DomesticServantFill call and becomes True only
        ' after it returns.
        IsFormLoaded = False
        Me.KeyPreview = True

        Me.Height = 560
        Me.Width = 753
        Counter = 0

        DomesticServantFill()
        IsFormLoaded = True
        TotalFieldLocation(Panel2.Height)


    End Sub

End Class

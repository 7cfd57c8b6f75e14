' On load, applies the background, fixes the size, resets Counter, fills the form, then places the
' total fields by Panel2's height.
Imports System.Data.OleDb
Imports App_Code.Dal
Imports LicenseModule
Imports App_Code
Imports System.Math

Partial Public Class frmDomesticServantPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmDomesticServantPerquisite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)

        ' IsFormLoaded stays False while DomesticServantFill runs and turns True only once filling
        ' is done.
        IsFormLoaded = False
        Me.Height = 560
        Me.Width = 753

        Counter = 0

        DomesticServantFill()
        IsFormLoaded = True
        Call TotalFieldLocation(Panel2.Height)
    End Sub
End Class

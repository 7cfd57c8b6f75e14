' Releases the TaxChallan form's resources from within its own closing event, then asks the form
' to close.
Imports DataAccessLayer.clsDBConnect
Imports Telerik.WinControls.UI.Docking
Imports Newtonsoft.Json
Imports System.Net.Http
Partial Public Class TaxChallan
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub TaxChallan_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose runs before Close, while the FormClosing event is still being handled.
        Me.Dispose()
        Me.Close()
    End Sub

End Class

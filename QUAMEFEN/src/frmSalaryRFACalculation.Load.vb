' Prepares the form on load by setting its background, enabling key preview, and building the
' salary tab while IsFormLoaded is False.
Partial Public Class frmSalaryRFACalculation
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmSalaryRFACalculation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        Me.KeyPreview = True
        IsFormLoaded = False
        SalaryTab()
        IsFormLoaded = True
    End Sub
End Class

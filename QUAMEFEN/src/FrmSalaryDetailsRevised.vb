' Designer half of a Telerik form class; it frees the form's component container on disposal and
' declares the grid and the fields that the rest of the class shares.
Imports DataAccessLayer
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmSalaryDetailsRevised
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is freed only on explicit disposal and only if it exists, but the base
        ' Dispose runs in every case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DgvChapterVIA80C As Telerik.WinControls.UI.RadGridView

    Dim dgvedit As String
    Public SalaryidRevised As String
    Public SalaryRecordFlag As String
    Dim LoadType As Boolean
    Dim RecState As Integer
End Class

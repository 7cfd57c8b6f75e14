' Disposes the form's designer components on explicit disposal and keeps one Boolean flag shared
' by every instance of the form.
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Partial Public Class frmOtherSectionCalculation2026
    Inherits Telerik.WinControls.UI.RadForm

    Public Shared FromSearchDeductee As Boolean = False

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' On the finalizer path, where disposing is False, managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so base cleanup still runs if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class

' Declares part of a Telerik RadForm: its disposal logic and the fields holding the form's
' perquisite, salary and parent-reference state.
Imports Telerik.WinControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLunchRefreshmentInfoPerquisite
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, not during finalization, and the
            ' null check covers a form with no designer components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block makes base disposal run even when disposing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public PerquisiteName As String
    Private IsFormLoaded As Boolean
    Private empid As String
    Private SalaryObject As DataAccessLayer.ClsDLSalaryDetails
    Public ParentRefID As String
    Public LunchRefreshmentInfoPerquisiteDetails As DataAccessLayer.ClsClientLunchRefreshmentInfoPerquisiteDetails2021
    Private ErrProv() As ErrorProvider
    Private SelectedTextBox As String
    Public AutoValueSender As Boolean

End Class

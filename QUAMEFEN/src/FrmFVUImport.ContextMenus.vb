' Partial form class that keeps right-click context menus off the row-header cells of four grids
' and turns on composited window painting once the designer has built the controls. It also
' declares form-level state fields that are not used in this part of the form.
Imports System.IO.Compression
Imports CrystalDecisions.CrystalReports.Engine
Imports Telerik.WinControls.UI
Imports System.Drawing.Printing
Imports ICSharpCode
Imports System.ComponentModel

Imports GenricClass
Imports DataAccessLayer

Partial Public Class FrmFVUImport : Inherits Telerik.WinControls.UI.RadForm

    Private tabSal As New TabPage
    Dim Stt As New GenricClass.StateRevised
   
    Dim iTime As Long = 0

    Dim CurrOrgId As String = ""
    Dim StCode As String = ""

    Dim EmpType As Integer = 0
    Dim OrgLen As Integer = 0
    Dim TanNo As String = ""
    Dim PrnNo As String = ""
    Dim ExpThrExcel As Boolean = False

    Dim iOldFvu As Boolean = False

#Region "Context Menu"
    ''' <summary>
    ''' Cancelling only when the menu comes from a row-header cell leaves the menus on data cells
    ''' and column headers working; the other three grids use the same check.
    ''' </summary>
    Private Sub DataGridView3_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles DataGridView3.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If

    End Sub
    Private Sub DGVChallan_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles DGVChallan.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If

    End Sub
    Private Sub DGVOrganization_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles DGVOrganization.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If

    End Sub
    Private Sub DGVSalary_ContextMenuOpening(sender As Object, e As ContextMenuOpeningEventArgs) Handles DGVSalary.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is GridRowHeaderCellElement Then
            e.Cancel = True
        End If

    End Sub
#End Region

    ''' <summary>
    ''' The window-style change comes after InitializeComponent so the form's controls already
    ''' exist.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' ORing keeps the existing extended style bits; WS_EX_COMPOSITED makes Windows paint the
        ' form and its child controls double-buffered, from bottom to top, which reduces flicker.
        style = style Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, style)

    End Sub

End Class

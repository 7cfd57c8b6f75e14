Imports DataAccessLayer
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb


Public Class frmreport16A
    Public cmbmonth, cmbseries, txtSeries, allempcode As String
    Dim dr As OleDbDataReader
    Dim rp As New clsReport
    Dim qs As String
    Dim D_OrgCode As String
    Private adpr As OleDbDataAdapter
    Private Sub frmreport16A_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
    End Sub

    Dim rp16 As New clsForm16A

    ''' <summary>
    ''' Besides building the designer controls, the constructor switches the whole window to
    ''' composited, double-buffered painting.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        'form double buffering
        Dim Style As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' Or keeps the window's existing extended styles and adds only composited painting.
        Style = Style Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, Style)
    End Sub
    Private Sub frmreport16A_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        'Invalidate form to allow double buffering of form (Calling Paint event)
        Me.Invalidate()
    End Sub

End Class

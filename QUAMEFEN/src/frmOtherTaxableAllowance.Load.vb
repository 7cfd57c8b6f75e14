' On load, the form limits the 24 NOA text boxes to 100 characters, sets a fixed size, fills them
' through OtherTaxableFill and then places the total field using Panel2's height.
Imports DataAccessLayer
Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataGridView
Imports Telerik.WinControls


Partial Public Class frmOtherTaxableAllowance
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub frmOtherTaxableAllowance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalRevisedFunction.ChangeBackGroundImage(Me)
        NOA1.MaxLength = 100
        NOA2.MaxLength = 100
        NOA3.MaxLength = 100
        NOA4.MaxLength = 100
        NOA5.MaxLength = 100
        NOA6.MaxLength = 100
        NOA7.MaxLength = 100
        NOA8.MaxLength = 100
        NOA9.MaxLength = 100
        NOA10.MaxLength = 100
        NOA11.MaxLength = 100
        NOA12.MaxLength = 100
        NOA13.MaxLength = 100
        NOA14.MaxLength = 100
        NOA15.MaxLength = 100
        NOA16.MaxLength = 100
        NOA17.MaxLength = 100
        NOA18.MaxLength = 100
        NOA19.MaxLength = 100
        NOA20.MaxLength = 100
        NOA21.MaxLength = 100
        NOA22.MaxLength = 100
        NOA23.MaxLength = 100
        NOA24.MaxLength = 100
        ' The form gets key events before the focused control does.
        Me.KeyPreview = True
        ' IsFormLoaded stays False while OtherTaxableFill runs and turns True only after it
        ' returns.
        IsFormLoaded = False

        Me.Height = 560
        Me.Width = 753
        Counter = 0
        OtherTaxableFill()
        IsFormLoaded = True
        ' This runs after the fill, so it uses Panel2's height at that point.
        TotalFieldLocation(Panel2.Height)
    End Sub

End Class

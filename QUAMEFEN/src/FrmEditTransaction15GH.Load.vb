' Sets up the Form 15G/H transaction editing window. On load it labels the return as revised or
' regular from IsRevised15GH, selects the current quarter, hides the acknowledgement panel and
' Panel1, and refreshes the deductee grid. A separate load handler gives the selection-query
' control a table of searchable fields. Escape closes the form, Shift+C clicks ToolStripButton2,
' and closing resets the main window's title.
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data

Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class FrmEditTransaction15GH
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub GenerateSelectionQuery1_Load(sender As Object, e As EventArgs) Handles GenerateSelectionQuery1.Load
        Try
            ChangeBackGroundImage(Me)
            ' Each row pairs a user-facing label (ShowName) with a column expression (ActualField)
            ' and a type flag (dType), which InitControl receives together.
            Dim dtgenerate As New DataTable("Table1")
            dtgenerate.Columns.Add("ShowName")
            dtgenerate.Columns.Add("ActualField")
            dtgenerate.Columns.Add("dType")

            ' One three-element array is reused for every row, and setting ItemArray copies its
            ' current values into the new row.
            Dim rowdata(2) As String

            Dim dr = dtgenerate.NewRow()
            rowdata(0) = "Deductee's Name" : rowdata(1) = "d.FirstName" : rowdata(2) = "S"
            dr.ItemArray() = rowdata
            dtgenerate.Rows.Add(dr)

            rowdata(0) = "PAN Number" : rowdata(1) = "d.PAN" : rowdata(2) = "S"
            dr = dtgenerate.NewRow()
            dr.ItemArray() = rowdata
            dtgenerate.Rows.Add(dr)

            rowdata(0) = "Deductee's Code" : rowdata(1) = "d.DeducteeCode" : rowdata(2) = "N"
            dr = dtgenerate.NewRow()
            dr.ItemArray() = rowdata
            dtgenerate.Rows.Add(dr)

            'Load user control with appropriate parameters.
            GenerateSelectionQuery1.InitControl(dtgenerate, "FrmEditTransaction15GH")
        Catch ex As Exception
            Call getErrorMsg()
            Call Clslogger.LogInfo(ex)
        End Try
    End Sub
    Private Sub FrmEditTransaction15GH_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        FrmRegular.Text = sProdName & "-" & gCurrentOrgName
    End Sub

    Private Sub FrmEditTransaction15GH_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.C) And (e.Shift = True) Then
            ToolStripButton2.PerformClick()
        End If
    End Sub
    Private Sub FrmEditTransaction15GH_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' The Escape character's code, 27, equals the Keys.Escape value, so this comparison
        ' matches the Escape key.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
    Private Sub FrmEditTransaction15GH_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)

        If IsRevised15GH = True Then
            lblFormType.Text = "REVISED RETURN FORM 15G/H"
        Else
            lblFormType.Text = "REGULAR RETURN FORM 15G/H"
        End If
        pnlAcknowledgement.Visible = False
        Try
            ' The quarter is 1-based but SelectedIndex is 0-based, so quarter 1 selects index 0.
            ' An out-of-range value throws and is handled by the Catch below.
            TlsCmbQuarter.SelectedIndex = gCurrentQuarter - 1
            FirstTimeLoad = False
            Panel1.Visible = False
            Call refreshGrid()
            Dgv_Deductee.Focus()
            Dgv_Deductee.Select()
        Catch ex As Exception
            Call getErrorMsg()
            Call Clslogger.LogInfo(ex)
        End Try
    End Sub

End Class

' Either of two button click handlers closes this Telerik form, so both buttons end the form the
' same way.
Imports Telerik.WinControls

Partial Public Class frmOtherSectionCalculation2013
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub tlsBtnOtherCalcCancel_Click(sender As Object, e As EventArgs) Handles tlsBtnOtherCalcCancel.Click
        Me.Close()
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Me.Close()
    End Sub

End Class

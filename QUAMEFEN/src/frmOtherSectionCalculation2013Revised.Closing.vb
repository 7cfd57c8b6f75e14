' Handles how the calculation form closes: two toolbar buttons and the Escape key close it, and
' the closing handler then closes the deposit form and raises the deductee form.
Imports System.Data.OleDb

Imports Telerik.WinControls.UI
Partial Public Class frmOtherSectionCalculation2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub tlsBtnOtherCalcCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcCancel.Click
        Me.Close()
    End Sub
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Me.Close()
    End Sub

    Private Sub frmOtherSectionCalculation2013Revised_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every branch closes FrmTaxDepositTrial2013Revised, so the deposit form closes whatever
        ' SaveandCloseRevised and ChallanFormCheck hold.
        If SaveandCloseRevised = False Then
            If ChallanFormCheck = True Then
                FrmTaxDepositTrial2013Revised.Close()
            Else
                FrmTaxDepositTrial2013Revised.Close()
            End If

        Else
            If ChallanFormCheck = True Then
                FrmTaxDepositTrial2013Revised.Close()
            Else
                FrmTaxDepositTrial2013Revised.Close()
            End If
        End If

        ' Runs after the deposit form closes, keeping the deductee form above other windows.
        frmDeducteeinfo.TopMost = True
    End Sub
    Private Sub frmOtherSectionCalculation2013Revised_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Keys.Escape is 27, the code Asc returns for the Escape character.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub
End Class

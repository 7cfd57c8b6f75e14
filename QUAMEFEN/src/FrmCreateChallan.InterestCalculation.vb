' Opens a modal interest-calculation dialog for this challan, choosing the TCS or TDS variant by
' the current form code; four stored date strings are passed in as dd/MM/yyyy before the dialog
' opens and read back after it closes.
Option Compare Text

Imports Telerik.WinControls.UI
Imports System
Imports DataAccessLayer
Imports Telerik
Imports Telerik.WinControls
Imports Telerik.WinControls.Primitives

Partial Public Class FrmCreateChallan
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub btnInterestCal_Click(sender As Object, e As EventArgs) Handles btnInterestCal.Click
        ' Option Compare Text makes this comparison case-insensitive, so "27eq" also picks the TCS
        ' dialog; every other form code goes to the TDS dialog.
        If gCurrentFormCode = "27EQ" Then
            FrmIntCalTCS24.sfrmObj = "FrmCreateChallan"
            ' Empty dates are skipped because CDate on an empty string throws; the dialog field
            ' then keeps whatever value it already held.
            If duedtOfPymt <> "" Then
                FrmIntCalTCS24.dtduedtOfPymt = Format(CDate(duedtOfPymt), "dd/MM/yyyy")
            End If
            If duedtOfDedu <> "" Then
                FrmIntCalTCS24.dtduedtOfDedu = Format(CDate(duedtOfDedu), "dd/MM/yyyy")
            End If
            If duedtOfDepo <> "" Then
                FrmIntCalTCS24.dtduedtOfDepo = Format(CDate(duedtOfDepo), "dd/MM/yyyy")
            End If
            If actdtOfDepo <> "" Then
                FrmIntCalTCS24.dtactdtOfDepo = Format(CDate(actdtOfDepo), "dd/MM/yyyy")
            End If
            ' Val gives 0 for non-numeric text, so "1200" and "36" give a tax amount of 1236, and
            ' a blank cess box gives 1200.
            FrmIntCalTCS24.txtTaxAmt.Text = Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text)
            FrmIntCalTCS24.sMoth = challanobject.ChallanMonth
            ' ShowDialog blocks until the dialog closes, so the dates read back below reflect any
            ' edits made in it.
            FrmIntCalTCS24.ShowDialog(Me)
            duedtOfPymt = FrmIntCalTCS24.dtduedtOfPymt
            duedtOfDedu = FrmIntCalTCS24.dtduedtOfDedu
            duedtOfDepo = FrmIntCalTCS24.dtduedtOfDepo
            actdtOfDepo = FrmIntCalTCS24.dtactdtOfDepo
        Else
            FrmIntCalTDS24.sfrmObj = "FrmCreateChallan"
            If duedtOfPymt <> "" Then
                FrmIntCalTDS24.dtduedtOfPymt = Format(CDate(duedtOfPymt), "dd/MM/yyyy")
            End If
            If duedtOfDedu <> "" Then
                FrmIntCalTDS24.dtduedtOfDedu = Format(CDate(duedtOfDedu), "dd/MM/yyyy")
            End If
            If duedtOfDepo <> "" Then
                FrmIntCalTDS24.dtduedtOfDepo = Format(CDate(duedtOfDepo), "dd/MM/yyyy")
            End If
            If actdtOfDepo <> "" Then
                FrmIntCalTDS24.dtactdtOfDepo = Format(CDate(actdtOfDepo), "dd/MM/yyyy")
            End If
            FrmIntCalTDS24.txtTaxAmt.Text = Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text)
            FrmIntCalTDS24.sMoth = challanobject.ChallanMonth
            FrmIntCalTDS24.BringToFront()
            FrmIntCalTDS24.ShowDialog(Me)
            ' All four dates are copied back unconditionally, replacing this form's stored values
            ' with the dialog's fields.
            duedtOfPymt = FrmIntCalTDS24.dtduedtOfPymt
            duedtOfDedu = FrmIntCalTDS24.dtduedtOfDedu
            duedtOfDepo = FrmIntCalTDS24.dtduedtOfDepo
            actdtOfDepo = FrmIntCalTDS24.dtactdtOfDepo
        End If
    End Sub
End Class

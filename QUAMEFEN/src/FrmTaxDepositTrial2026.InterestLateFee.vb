' Handlers on this form pass values to modal dialogs and read results back. The first button picks
' a TCS or TDS calculation dialog by form code. It sends the form's four date fields as dd/MM/yyyy
' text, the summed tax amount and the challan month, then copies the dates back once the dialog
' closes. The attach action runs only after the challan is found saved. The second button
' normalizes dates already held on the late-fee dialog, not on this form.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Strings
Imports System.Drawing.Color
Partial Public Class FrmTaxDepositTrial2026
    Inherits Telerik.WinControls.UI.RadForm

Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
    ' Option Compare Text makes this comparison ignore case, so "27eq" also selects the TCS
    ' dialog.
    If gCurrentFormCode = "27EQ" Then
        FrmIntCalTCS24.sfrmObj = "FrmTaxDepositTrial2026"

        ' Empty dates are skipped because CDate fails on an empty string. Text already in dd/MM/yyyy
        ' is read as such, the rest is parsed with the current culture, and all are passed on as dd/MM/yyyy.
        If duedtOfPymt <> "" Then
            FrmIntCalTCS24.dtduedtOfPymt = ToDayFirst(duedtOfPymt)
        End If
        If duedtOfDedu <> "" Then
            FrmIntCalTCS24.dtduedtOfDedu = ToDayFirst(duedtOfDedu)
        End If
        If duedtOfDepo <> "" Then
            FrmIntCalTCS24.dtduedtOfDepo = ToDayFirst(duedtOfDepo)
        End If
        If actdtOfDepo <> "" Then
            FrmIntCalTCS24.dtactdtOfDepo = ToDayFirst(actdtOfDepo)
        End If

        ' Val returns 0 for empty or non-numeric text, so "1000", "" and "50" give 1050, which
        ' becomes text on assignment.
        FrmIntCalTCS24.txtTaxAmt.Text = Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text) + Val(txtDtSurcharge.Text)

        FrmIntCalTCS24.sMoth = ObjChallan.ChallanMonth


        ' ShowDialog blocks until the dialog closes, and only then are the four fields copied
        ' back, replacing this form's values with whatever the dialog holds.
        FrmIntCalTCS24.ShowDialog(Me)
        duedtOfPymt = FrmIntCalTCS24.dtduedtOfPymt
        duedtOfDedu = FrmIntCalTCS24.dtduedtOfDedu
        duedtOfDepo = FrmIntCalTCS24.dtduedtOfDepo
        actdtOfDepo = FrmIntCalTCS24.dtactdtOfDepo

    Else
        ' Any other form code, including empty, uses the TDS dialog with the same steps.
        FrmIntCalTDS24.sfrmObj = "FrmTaxDepositTrial2026"

        If duedtOfPymt <> "" Then
            FrmIntCalTDS24.dtduedtOfPymt = ToDayFirst(duedtOfPymt)
        End If
        If duedtOfDedu <> "" Then
            FrmIntCalTDS24.dtduedtOfDedu = ToDayFirst(duedtOfDedu)
        End If
        If duedtOfDepo <> "" Then
            FrmIntCalTDS24.dtduedtOfDepo = ToDayFirst(duedtOfDepo)
        End If
        If actdtOfDepo <> "" Then
            FrmIntCalTDS24.dtactdtOfDepo = ToDayFirst(actdtOfDepo)
        End If

        FrmIntCalTDS24.txtTaxAmt.Text = Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text) + Val(txtDtSurcharge.Text)

        FrmIntCalTDS24.sMoth = ObjChallan.ChallanMonth


        FrmIntCalTDS24.ShowDialog(Me)
        duedtOfPymt = FrmIntCalTDS24.dtduedtOfPymt
        duedtOfDedu = FrmIntCalTDS24.dtduedtOfDedu
        duedtOfDepo = FrmIntCalTDS24.dtduedtOfDepo
        actdtOfDepo = FrmIntCalTDS24.dtactdtOfDepo
    End If
End Sub
Private Sub CommandBarButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommandBarButton1.Click
        ' Doubling single quotes keeps the ChallanID inside the SQL string literal, and a count of
        ' 0 means no saved header row exists.
        If Val(DataAccessLayer.ClsDLDataManager.GetScalarValue("Select Count(*) from HeadEntryTaxDeposit2013 where Challanid = '" & Replace(CStr(ObjChallan.ChallanID), "'", "''") & "'")) = 0 Then
            ShowMessage("Please save the challan first.", System.Windows.Forms.MessageBoxButtons.OK, sProdName, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        Dim objForm As New FrmAttachFiles
        objForm.TranType = 2
        objForm.OrgID = ObjChallan.Orgid
        objForm.TranID = ObjChallan.ChallanID

        objForm.iQtr = ObjChallan.Ch_Qtr
        objForm.iFrmCode = ObjChallan.FormCode
        objForm.ShowDialog(Me)
        ' A form shown with ShowDialog is not disposed on close, so it is released here.
        objForm.Dispose()

End Sub
Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
    FrmIntCalLateFee24.sfrmObj = "FrmTaxDepositTrial2026"

    ' CDate parses with the current culture, unlike ToDayFirst, which tries dd/MM/yyyy first.
    If FrmIntCalLateFee24.dtduedtOfPymt <> "" Then
        FrmIntCalLateFee24.dtduedtOfPymt = Format(CDate(FrmIntCalLateFee24.dtduedtOfPymt), "dd/MM/yyyy")
    End If
    If FrmIntCalLateFee24.dtduedtOfDedu <> "" Then
        FrmIntCalLateFee24.dtduedtOfDedu = Format(CDate(FrmIntCalLateFee24.dtduedtOfDedu), "dd/MM/yyyy")
    End If
    FrmIntCalLateFee24.txtTaxAmt.Text = Val(txtDtIncomeTax.Text) + Val(txtDtEducationCess.Text) + Val(txtDtSurcharge.Text)

    FrmIntCalLateFee24.ShowDialog(Me)
    ' Only these two dates come back, and the deposit dates stay unchanged.
    duedtOfPymt = FrmIntCalLateFee24.dtduedtOfPymt
    duedtOfDedu = FrmIntCalLateFee24.dtduedtOfDedu

End Sub
''' <summary>
''' The exact invariant parse keeps "05/03/2026" as 5 March under any culture. Other text such as
''' "2026-03-05" falls through to CDate, and unparseable text throws.
''' </summary>
Private Function ToDayFirst(ByVal sDate As String) As String
    Dim dtValue As Date
    If Date.TryParseExact(sDate, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dtValue) Then
        Return Format(dtValue, "dd/MM/yyyy")
    End If
    Return Format(CDate(sDate), "dd/MM/yyyy")
End Function
End Class

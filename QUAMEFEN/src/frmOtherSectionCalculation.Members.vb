' Gives the transaction form option-panel helpers that pass the form to SetOptionControlsVisible
' and ShowRadioPage, a New toolbar action that starts a blank transaction for the chosen deductee,
' and a helper that exchanges two controls' places. The New action builds transactionObject first,
' then clears the form, copies the pickers and checkboxes into the object, and reruns the section
' handler before reloading employee and challan data.
Option Compare Text

' Members of the transaction form that its other files call, as the revised form has them.
Partial Public Class frmOtherSectionCalculation
    Inherits Telerik.WinControls.UI.RadForm

    Sub ControlVisible()
        SetOptionControlsVisible(Me, True)
    End Sub
    Sub ControlInVisible()
        SetOptionControlsVisible(Me, False)
    End Sub
    Sub RadioBFirstVisible()
        ShowRadioPage(Me, 1)
    End Sub
    Sub RadioBSecondVisible()
        ShowRadioPage(Me, 2)
    End Sub

    Private Sub tlsBtnOtherCalcNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlsBtnOtherCalcNew.Click

        ' While the combo is not yet bound to its value member, SelectedValue is the DataRowView
        ' item itself, so there is no deductee code to use yet.
        If (CboDeducteeCode.SelectedValue).ToString = "System.Data.DataRowView" Then
            Exit Sub
        End If

        transactionObject = New DataAccessLayer.ClsDLTransaction(My.Settings.gCurrentOrgID, CType(CboDeducteeCode.SelectedValue, String), True, 0)
        NewEditCheck = 1

        TextBox1.Text = 0

        BlankControl()
        assingnobject()
        cmbOtherSectionCode_SelectedIndexChanged(cmbOtherSectionCode, New System.EventArgs)
        GetEmployeeData()
        challanValue()

    End Sub
    Private Sub assingnobject()
        transactionObject.SectionCode = CType(cmbOtherSectionCode.SelectedValue, String)
        transactionObject.DateAmountPaid = DateTimePicker1.Value
        transactionObject.DateTaxDeducted = DateTimePicker2.Value
        transactionObject.FormCode = formcode
        transactionObject.Finyear = FinY
        transactionObject.BookEntry = ChkBookEntry.Checked
        transactionObject.SurchargeCheck = chkSurchargeCheck.Checked
    End Sub
    ''' <summary>
    ''' Only Top and Left are exchanged and sizes stay, so (10,20) and (30,40) trade places; the
    ''' result is False on both paths.
    ''' </summary>
    Private Function swapControlPosition(cnt1 As Windows.Forms.Control, ByVal cnt2 As Windows.Forms.Control) As Boolean
        Try
            swapControlPosition = False
            Dim temp As Long
            Dim templeft As Long

            temp = cnt1.Top
            templeft = cnt1.Left
            cnt1.Top = cnt2.Top
            cnt1.Left = cnt2.Left
            cnt2.Top = temp
            cnt2.Left = templeft
        Catch ex As Exception
            swapControlPosition = False
        End Try

    End Function
End Class

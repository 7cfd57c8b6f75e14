' Option Compare Text makes string comparisons in this file case-insensitive, including the
' blank-text checks and the RecState = "1" tests. The partial form loads a deductee's details from
' a data reader into the controls. It keeps the tax boxes and ObjSalaryRevised in step through
' change handlers. UpdateTDSDetails recomputes tax and applies the year-dependent rebate. The
' flags fetchingdata and pauseUpdate let code write to the boxes without triggering the
' recalculation handlers.
Option Compare Text

Imports QUAMEFEN.modCommon
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.OleDb
Imports Telerik.WinControls.UI

Partial Public Class FrmSalaryDetails2013Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub TxtFld9I_LostFocus(sender As Object, e As EventArgs) Handles TxtFld9I.LostFocus
    End Sub

    Private Sub TxtFld9II_TextChanged(sender As Object, e As EventArgs) Handles TxtFld9I.TextChanged, TxtFld9II.TextChanged
        ' Handles changes in either part, so TxtFld10 always holds their sum; Val treats a blank
        ' box as 0, e.g. "1500" and "" give 1500.
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)
    End Sub

    ''' <summary>
    ''' One KeyPress handler serves all listed boxes, passing each keystroke to DecimalValidsal
    ''' along with the box it came from.
    ''' </summary>
    Private Sub TxtFld1a_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFld1a.KeyPress, TxtFld1b.KeyPress, TxtFld2.KeyPress, TxtFld4b.KeyPress, TxtFld4c.KeyPress, TxtFld6.KeyPress, TxtFld8.KeyPress, TxtFld9I.KeyPress, TxtFld9II.KeyPress, TxtFld12.KeyPress, TxtFld11.KeyPress, TxtFld10.KeyPress, TxtFld1c.KeyPress, TxtFld17.KeyPress, TxtFld16.KeyPress, TxtFld15.KeyPress, TxtFld13III.KeyPress, TxtSHEC.KeyPress, TxtEcess.KeyPress, TxtSurcharge.KeyPress, txtTaxDed.KeyPress, txtTaxSal.KeyPress, TxtFld337A.KeyPress
        DecimalValidsal(CType(sender, RadTextBox), e)
    End Sub

    Private Sub TxtFld15_TextChanged(sender As Object, e As EventArgs) Handles TxtFld16.TextChanged, TxtFld15.TextChanged
        ' While data is being fetched or UpdateTDSDetails has paused updates, edits to TxtFld15/16
        ' are not pushed into ObjSalaryRevised.
        If fetchingdata Or pauseUpdate Then
            Exit Sub
        End If
        ObjSalaryRevised.fld15 = Val(TxtFld15.Text)
        ObjSalaryRevised.fld16 = Val(TxtFld16.Text)
        TxtFld17.Text = Val(TxtFld15.Text) - Val(TxtFld16.Text)
        ' The value left in TxtFld17 is TxtFld15 minus the whole tax deducted, to two decimals,
        ' e.g. 12000 and 9500 give "2500.00".
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
    End Sub

    Private Sub Label40_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Reads only the first row returned by getDeducteeDR. With no row, it sets the date of birth
    ''' to 1 Jan 1900 and the gender to index 0, and leaves the other fields as they were.
    ''' </summary>
    Public Sub GetDeducteeData(DeducteeId As String)
        Dim DrDet As OleDbDataReader = Nothing
        Try
            Dim DeducteeAssessmentType As Integer
            DrDet = ObjSalaryRevised.getDeducteeDR(DeducteeId, True)
            If DrDet IsNot Nothing AndAlso DrDet.HasRows = True Then
                DrDet.Read()
                ' A DBNull or blank DateofBirth falls back to 1 Jan 1900. Setting the picker fires
                ' DateTimePickerDOB_ValueChanged, which copies the date into ObjSalaryRevised.
                DateTimePickerDOB.Value = IIf(IsDBNull(DrDet("DateofBirth")) = True, CDate("1-jan-1900"), IIf(Convert.ToString(DrDet("DateofBirth")).Trim <> "", DrDet("DateofBirth"), CDate("1-jan-1900")))
                ' The gender column is read as a number; Val gives 0 for a blank or non-numeric
                ' value.
                DeducteeAssessmentType = Val(Convert.ToString(DrDet("gender")))
                txtName.Text = Convert.ToString(DrDet("FirstName").ToString)
                TxtPAN.Text = Convert.ToString(DrDet("PAN"))
                ' If RecState is not numeric this throws. The Catch then reports the error and
                ' ends the load, and the fields after it keep their earlier values.
                RecState = Convert.ToString(DrDet("RecState"))
                ' A blank joining date becomes 1 Jan 1900; a non-blank value that is not a date
                ' throws and goes to the Catch.
                ObjSalaryRevised.DateOfjoin = If(Convert.ToString(DrDet("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(DrDet("DateOfJoining")))
                ' Only 0 and 1 are valid indexes here; any other stored value, e.g. 2 or -1,
                ' selects index 0.
                CmbGender.SelectedIndex = IIf((DeducteeAssessmentType < 0) Or (DeducteeAssessmentType > 1), 0, DeducteeAssessmentType)
                ' The name can be edited only while a new record is being added.
                If bAddNewRevised Then
                    txtName.Enabled = True
                Else
                    txtName.Enabled = False
                End If
            Else
                DateTimePickerDOB.Value = CDate("01-01-1900")
                CmbGender.SelectedIndex = 0
                Exit Sub
            End If
        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Finally
            ' Runs on every path, including the early Exit Sub and an exception, so the reader is
            ' always closed once opened.
            If DrDet IsNot Nothing AndAlso Not DrDet.IsClosed Then DrDet.Close()
        End Try
    End Sub

    Private Sub DateTimePickerDOB_LostFocus(sender As Object, e As EventArgs) Handles DateTimePickerDOB.LostFocus
    End Sub

    Private Sub DateTimePickerDOB_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerDOB.ValueChanged
        ObjSalaryRevised.DateOfBirth = DateTimePickerDOB.Value
        ' Also runs when GetDeducteeData sets the picker, so loading a deductee refreshes this
        ' too.
        ShowMsg80CCD1_ShowHide80TTA_B(0)
    End Sub
    ''' <summary>
    ''' Returns True only if the whole recalculation finishes; any exception returns False without a
    ''' message.
    ''' </summary>
    Public Function UpdateTDSDetails() As Boolean
        Dim lNewFld16 As String = ""
        Try
            UpdateTDSDetails = False
            ' ObjSalaryRevised must be recalculated first, because fld12, surcharge, Ecess and
            ' SHEC are read back from it below.
            ObjSalaryRevised.calculateSalaryDetails(roundoffsalflag, RecState)
            ' TxtFld15_TextChanged ignores changes until pauseUpdate is cleared again.
            pauseUpdate = True
            TxtFld12.Text = ObjSalaryRevised.fld12
            Select Case gCurrentFinyear
                ' Years from 2017 on give a rebate of at most 2500 when TxtFld11 is at most
                ' 350000. For example, 300000 with tax 3000 gives rebate 2500 and 500 after
                ' rebate, while tax 1800 gives rebate 1800 and 0 after.
                Case Is >= 2017
                    ' The rebate applies only when the deductee's stored RecState is 1. Quotes in
                    ' the ids are doubled to keep the SQL literal intact.
                    If GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'") = "1" Then
                        If Val(TxtFld11.Text) <= 350000 Then
                            If Val(TxtFld12.Text) > 2500 Then
                                TxtRebate.Text = "2500"
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                ' For 2016 the cap is 5000 with a TxtFld11 limit of 500000.
                Case 2016
                    If GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'") = "1" Then
                        If Val(TxtFld11.Text) <= 500000 Then
                            If Val(TxtFld12.Text) > 5000 Then
                                TxtRebate.Text = "5000"
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                ' For 2013 to 2015 the cap is 2000 with the same 500000 limit.
                Case 2013 To 2015
                    If GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'") = "1" Then
                        If Val(TxtFld11.Text) <= 500000 Then
                            If Val(TxtFld12.Text) > 2000 Then
                                TxtRebate.Text = "2000"
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                ' Years before 2013 get no rebate.
                Case Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
            End Select
            TxtSurcharge.Text = ObjSalaryRevised.surcharge
            TxtEcess.Text = ObjSalaryRevised.Ecess
            TxtSHEC.Text = ObjSalaryRevised.SHEC
            ' Cleared before TxtFld15 is written, so that write does reach TxtFld15_TextChanged
            ' and updates fld15, fld16 and TxtFld17.
            pauseUpdate = False

            If roundoffsalflag = True Then
                ' The tax after rebate, plus surcharge, Ecess and SHEC, minus TxtFld13III. For
                ' example, 500 + 0 + 10 + 5 - 0 gives 515. Math.Round with no mode rounds halves
                ' to even, so 2500.5 becomes 2500.
                lNewFld16 = Math.Round(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), 0)
            Else
                ' Without round-off, the same total keeps two decimals, e.g. "515.00".
                lNewFld16 = Format(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), "0.00")
            End If
            TxtFld15.Text = lNewFld16

            UpdateTDSDetails = True
        Catch ex As Exception
            ' Clears the pause flag so later edits to TxtFld15/16 are not ignored after a failure.
            pauseUpdate = False
            UpdateTDSDetails = False
        End Try

    End Function

    Private Sub CmbGender_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbGender.SelectedIndexChanged
        ObjSalaryRevised.gender = CmbGender.SelectedIndex
        ' Changing the gender during a data fetch only stores it; recalculation waits until the
        ' fetch is over.
        If fetchingdata = False Then
            UpdateTDSDetails()
        End If
    End Sub

    ''' <summary>
    ''' Each listed box gets the shared ConMenu in place of its own context menu.
    ''' </summary>
    Public Sub DisableRightClick()
        TxtFld1a.ContextMenu = ConMenu
        TxtFld1b.ContextMenu = ConMenu
        TxtFld1c.ContextMenu = ConMenu
        TxtFld2.ContextMenu = ConMenu
        TxtFld4b.ContextMenu = ConMenu
        TxtFld4c.ContextMenu = ConMenu
        TxtFld6.ContextMenu = ConMenu
        TxtFld7.ContextMenu = ConMenu
        TxtFld8.ContextMenu = ConMenu
        TxtFld10.ContextMenu = ConMenu
        TxtFld11.ContextMenu = ConMenu
        TxtFld12.ContextMenu = ConMenu
        TxtSurcharge.ContextMenu = ConMenu
        TxtEcess.ContextMenu = ConMenu
        TxtSHEC.ContextMenu = ConMenu
        TxtFld13III.ContextMenu = ConMenu
        TxtFld15.ContextMenu = ConMenu
        TxtFld16.ContextMenu = ConMenu
    End Sub

    Private Sub TxtPAN_TextChanged(sender As Object, e As EventArgs) Handles TxtPAN.TextChanged

    End Sub

    Public Sub CalcTaxDeposit()
        Dim iTax1 As Double
        iTax1 = ObjSalaryRevised.getTaxDeposit(False)
        ' Writing the edit box fires txtFld16Edit_TextChanged, which copies the amount into
        ' TxtFld16 and recomputes TxtFld17.
        txtFld16Edit.Text = iTax1
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text), "0.00")
    End Sub

    Private Sub TxtFld17_TextChanged(sender As Object, e As EventArgs) Handles TxtFld17.TextChanged
        ObjSalaryRevised.fld17 = Val(TxtFld17.Text)
    End Sub

    Private Sub txtFld16Edit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFld16Edit.KeyPress
        DecimalValidsal(CType(sender, RadTextBox), e)
    End Sub

    ''' <summary>
    ''' A blank edit box falls back to the deposit from getTaxDeposit(False). Writing TxtFld16 also
    ''' fires TxtFld15_TextChanged unless updates are paused.
    ''' </summary>
    Private Sub txtFld16Edit_TextChanged(sender As Object, e As EventArgs) Handles txtFld16Edit.TextChanged
        If txtFld16Edit.Text.Trim = "" Then
            TxtFld16.Text = ObjSalaryRevised.getTaxDeposit(False)
        Else
            TxtFld16.Text = Val(txtFld16Edit.Text)
        End If
        ' The whole tax is tax deducted plus TxtFld16, e.g. 1000 and 4000 give "5000.00"; with
        ' TxtFld15 at 6000, TxtFld17 becomes "1000.00".
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text), "0.00")
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
        ' A blank edit box is stored as 0, even though TxtFld16 shows the fetched deposit.
        ObjSalaryRevised.fld16Edit = Val(txtFld16Edit.Text)
        ObjSalaryRevised.TotTaxDed = Val(txtWholeTax.Text)
    End Sub

    ''' <summary>
    ''' Leaving any of the listed boxes reruns CheckStandardDeductionCal.
    ''' </summary>
    Private Sub TxtEcess_Leave(sender As Object, e As EventArgs) Handles TxtFld1a.Leave, TxtFld1b.Leave, TxtFld2.Leave, TxtFld4b.Leave, TxtFld4c.Leave, TxtFld6.Leave, TxtFld7.Leave, TxtFld8.Leave, TxtFld12.Leave, TxtFld11.Leave, TxtFld10.Leave, TxtFld1c.Leave, TxtFld17.Leave, TxtFld16.Leave, TxtFld15.Leave, TxtFld13III.Leave, TxtSHEC.Leave, TxtEcess.Leave, TxtSurcharge.Leave, TxtFld337A.Leave
        CheckStandardDeductionCal()
    End Sub


End Class

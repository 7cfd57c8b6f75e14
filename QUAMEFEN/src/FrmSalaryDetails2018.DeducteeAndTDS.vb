' Handles the deductee and tax part of the salary form: it loads a deductee's record into the
' form, recomputes tax, rebate and net payable when inputs change, and keeps the tax-deposit boxes
' in step. GetDeducteeData and Button3_Click fill the controls from SalaryObject.getDeducteeDR,
' and those changes reach UpdateTDSDetails through the DOB and gender handlers. UpdateTDSDetails
' writes TxtFld15, whose handler then derives TxtFld17 from txtWholeTax. The shared flags
' fetchingdata and pauseUpdate stop these handlers from recalculating while data is being loaded
' or half-written.
Option Compare Text

Imports System.Data.OleDb
Imports OleDb.OleDbConnection
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports DataAccessLayer
Imports GenerateSelectionQuary.ClsGenerateSelectionQuary

Partial Public Class FrmSalaryDetails2018
    Inherits Telerik.WinControls.UI.RadForm

#Region "Events"
    Private Sub TxtFld9II_TextChanged(sender As Object, e As EventArgs) Handles TxtFld9I.TextChanged, TxtFld9II.TextChanged
        ' Val reads only the leading number of each box, so "1200" and "300abc" give 1500, and a
        ' blank box counts as zero.
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)
    End Sub
    Private Sub TxtFld1a_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFld1a.KeyPress, TxtFld1b.KeyPress, TxtFld2.KeyPress, TxtFld4b.KeyPress, TxtFld4c.KeyPress, TxtFld6.KeyPress, TxtFld8.KeyPress, TxtFld12.KeyPress, TxtFld11.KeyPress, TxtFld10.KeyPress, TxtFld1c.KeyPress, TxtFld13III.KeyPress, TxtSHEC.KeyPress, TxtEcess.KeyPress, TxtSurcharge.KeyPress, txtTaxDed.KeyPress, txtTaxSal.KeyPress, TxtFld337A.KeyPress, RadTextBox1.KeyPress
        ' Every amount box listed shares the one decimal key filter in DecimalValidsal.
        DecimalValidsal(sender, e)
    End Sub
    Private Sub TxtFld15_TextChanged(sender As Object, e As EventArgs) Handles TxtFld16.TextChanged, TxtFld15.TextChanged
        ' Both guards keep SalaryObject and TxtFld17 from being rewritten while a record is
        ' loading or while UpdateTDSDetails is midway through writing its boxes.
        If fetchingdata = True Then Exit Sub
        If pauseUpdate = True Then Exit Sub
        SalaryObject.fld15 = Val(TxtFld15.Text)
        SalaryObject.fld16 = Val(TxtFld16.Text)
        TxtFld17.Text = Val(TxtFld15.Text) - Val(TxtFld16.Text)

        ' The balance is net payable less the whole tax deducted, e.g. 5000 and 3200.5 give
        ' "1799.50".
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
    End Sub
    ''' <summary>
    ''' Reads only the first row for the deductee; when there is no row the DOB and gender are reset
    ''' to defaults, and any exception is swallowed, with the reader closed in Finally even after
    ''' Exit Sub.
    ''' </summary>
    Sub GetDeducteeData(ByVal DeducteeId As String)
        Dim dDR As OleDb.OleDbDataReader = Nothing
        Dim retried As Boolean = False
        Try
Read_DeducteeData:
            dDR = SalaryObject.getDeducteeDR(DeducteeId, False)

            If dDR IsNot Nothing Then
                If dDR.HasRows Then
                    dDR.Read()
                    Dim G As Integer = Val(Convert.ToString(dDR("gender")))
                    ' Only 0 or 1 is used as the gender index; any other stored value selects 0.
                    Me.CmbGender.SelectedIndex = IIf(G < 0 Or G > 1, 0, G)
                    Me.txtName.Text = Convert.ToString(dDR("FirstName"))
                    Me.TxtPAN.Text = Convert.ToString(dDR("PAN"))
                    ' If RecState cannot be read, it is set to 1 for the current deductee and the
                    ' row is read again once; a second failure goes on with the row as read.
                    Try
                        RecState = Convert.ToString(dDR("RecState"))
                    Catch ex As Exception
                        If Not retried Then
                            retried = True
                            dDR.Close()
                            ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'", True)
                            GoTo Read_DeducteeData
                        End If
                    End Try
                    ' If short-circuits, so Convert.ToDateTime runs only when the joining date is
                    ' not blank; a blank or null date becomes 1 January 1900.
                    SalaryObject.DateOfjoin = If(Convert.ToString(dDR("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(dDR("DateOfJoining")))

                    ' IIf evaluates both branches, but the field is read either way and only the
                    ' chosen value is assigned, giving 1 January 1900 for a null or blank birth
                    ' date.
                    DateTimePickerDOB.Value = IIf(IsDBNull(dDR("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(dDR("DateofBirth")).Trim <> "", dDR("DateofBirth"), CDate("1-jan-1900")))
                    ' Option Compare Text makes these comparisons case-insensitive, so any of the
                    ' three listed PAN strings in any case selects index 0.
                    If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                        Me.CmbYesNo.SelectedIndex = 0
                    Else
                        Me.CmbYesNo.SelectedIndex = 1
                    End If



                    Exit Sub
                End If
            End If


            DateTimePickerDOB.Value = CDate("01-01-1900")
            CmbGender.SelectedIndex = 0

        Catch ex As Exception

        Finally
            If dDR IsNot Nothing AndAlso Not dDR.IsClosed Then dDR.Close()
        End Try
    End Sub
    Private Sub DateTimePickerDOB_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerDOB.ValueChanged
        SalaryObject.DateOfBirth = Me.DateTimePickerDOB.Value
        ' This runs before the fetchingdata check, so it happens even while a record is loading;
        ' only the tax recalculation waits.
        ShowMsg80CCD1_ShowHide80TTA_B(0)

        If fetchingdata = True Then Exit Sub
        UpdateTDSDetails()
    End Sub
    ''' <summary>
    ''' Returns True once TxtFld15 holds the new net payable and False if any step throws;
    ''' pauseUpdate is cleared on both paths.
    ''' </summary>
    Function UpdateTDSDetails() As Boolean
        Dim NetPayable As String = ""
        Try

            UpdateTDSDetails = False

            ' While loading, the stored figures are shown as they are, and fld12 is displayed with
            ' Rebate87A added back, because no recalculation runs.
            If fetchingdata = False Then SalaryObject.calculateSalaryDetails(roundoffsalflag, RecState)
            pauseUpdate = True
            If fetchingdata = False Then
                Me.TxtFld12.Text = SalaryObject.fld12
            Else
                Me.TxtFld12.Text = SalaryObject.fld12 + SalaryObject.Rebate87A
            End If


            ' The rebate eligibility comes from RecState as stored in DeducteeMaster for the
            ' current organisation and deductee, with quotes doubled for the SQL literal.
            Dim RecStateDB As String = ClsDLDataManager.GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")


            ' Years before 2013 match no case, so TxtRebate and txtAftRebate keep whatever they
            ' held.
            Select Case gCurrentFinyear
                Case Is >= 2019
                    'For financial 2019-2020
                    If (Val(RecStateDB) = Val("1") Or Val(RecStateDB) = Val("0")) Then
                        ' Example: total 480000 and tax 15000 give rebate 12500 and 2500 after
                        ' rebate; tax 8000 gives rebate 8000 and 0 after; total 500001 gives
                        ' rebate 0.
                        If (Val(TxtFld11.Text) <= 500000) Then
                            If (Val(TxtFld12.Text)) > 12500 Then
                                Me.TxtRebate.Text = "12500"
                            Else
                                Me.TxtRebate.Text = Val(Me.TxtFld12.Text)
                            End If
                            Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))
                        Else
                            Me.TxtRebate.Text = "0"
                            Me.txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        Me.txtAftRebate.Text = Me.TxtFld12.Text
                    End If

                Case 2017, 2018
                    'For financial 2017-2018
                    If (Val(RecStateDB) = Val("1") Or Val(RecStateDB) = Val("0")) Then
                        ' Same rule with a 350000 limit and a 2500 cap: tax 3000 leaves 500 after
                        ' rebate.
                        If (Val(TxtFld11.Text) <= 350000) Then
                            If (Val(TxtFld12.Text)) > 2500 Then
                                Me.TxtRebate.Text = "2500"
                            Else
                                Me.TxtRebate.Text = Val(Me.TxtFld12.Text)
                            End If
                            Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))
                        Else
                            Me.TxtRebate.Text = "0"
                            Me.txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        Me.txtAftRebate.Text = Me.TxtFld12.Text
                    End If

                Case 2016
                    'For financial 2016-2017
                    If (Val(RecStateDB) = Val("1") Or Val(RecStateDB) = Val("0")) Then
                        ' Same rule with a 500000 limit and a 5000 cap.
                        If (Val(TxtFld11.Text) <= 500000) Then
                            If (Val(TxtFld12.Text)) > 5000 Then
                                Me.TxtRebate.Text = "5000"
                            Else
                                Me.TxtRebate.Text = Val(Me.TxtFld12.Text)
                            End If
                            Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))
                        Else
                            Me.TxtRebate.Text = "0"
                            Me.txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        Me.txtAftRebate.Text = Me.TxtFld12.Text
                    End If

                Case 2013, 2014, 2015
                    If (Val(RecStateDB) = Val("1") Or Val(RecStateDB) = Val("0")) Then
                        ' Same rule with a 500000 limit and a 2000 cap.
                        If (Val(TxtFld11.Text) <= 500000) Then
                            If (Val(TxtFld12.Text)) > 2000 Then
                                Me.TxtRebate.Text = "2000"
                            Else
                                Me.TxtRebate.Text = Val(Me.TxtFld12.Text)
                            End If
                            Me.txtAftRebate.Text = Convert.ToString(Val(Me.TxtFld12.Text) - Val(Me.TxtRebate.Text))

                        Else
                            Me.TxtRebate.Text = "0"
                            Me.txtAftRebate.Text = Me.TxtFld12.Text
                        End If
                    Else
                        Me.TxtRebate.Text = "0"
                        Me.txtAftRebate.Text = Me.TxtFld12.Text
                    End If
            End Select
            ' Runs while pauseUpdate is still set, so any box it writes does not trigger the
            ' TxtFld15 handler.
            CalTax20PANNOTAVBL(SalaryObject.fld12)
            pauseUpdate = False
            ' With rounding on, each part is rounded on its own, half away from zero, before
            ' TxtFld13III is taken off: 2500.5 and 100.02 give 2501 + 100 = 2601; without it the
            ' sum is formatted as 2600.52.
            If roundoffsalflag = True Then
                NetPayable = Math.Round(Val(Me.txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(Me.TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(Me.TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(Me.TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(Me.TxtFld13III.Text)
            Else
                NetPayable = Format(Val(Me.txtAftRebate.Text) + Val(Me.TxtSurcharge.Text) + Val(Me.TxtEcess.Text) + Val(Me.TxtSHEC.Text) - Val(Me.TxtFld13III.Text), "0.00")
            End If
            ' pauseUpdate is already off, so this write runs TxtFld15_TextChanged, which stores
            ' fld15 and fld16 and refreshes TxtFld17.
            Me.TxtFld15.Text = NetPayable
            UpdateTDSDetails = True
        Catch ex As Exception

            pauseUpdate = False
            UpdateTDSDetails = False
        End Try
    End Function
    Private Sub CmbGender_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbGender.SelectedIndexChanged
        ' The gender is stored on SalaryObject even during loading, so the later recalculation
        ' sees it.
        SalaryObject.gender = CmbGender.SelectedIndex
        If fetchingdata = True Then Exit Sub
        UpdateTDSDetails()

    End Sub
    Sub DisableRightClick()
        ' Each listed box gets ConMenu in place of its default context menu.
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
    Public Sub CalcTaxDeposit()
        Dim wholeTax = SalaryObject.getTaxDeposit(False)
        ' Writing this box runs txtFld16Edit_TextChanged at once, which fills TxtFld16 and the
        ' whole tax before the next line repeats that sum.
        txtFld16Edit.Text = wholeTax
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(Me.TxtFld16.Text), "0.00")
    End Sub
    Private Sub TxtFld17_TextChanged(sender As Object, e As EventArgs)
        SalaryObject.fld17 = Val(Me.TxtFld17.Text)
    End Sub
    Private Sub txtFld16Edit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFld16Edit.KeyPress
        DecimalValidsal(sender, e)
    End Sub
    Private Sub txtFld16Edit_TextChanged(sender As Object, e As EventArgs) Handles txtFld16Edit.TextChanged
        ' A blank edit box falls back to the computed deposit; otherwise the typed figure wins.
        If txtFld16Edit.Text.Trim = "" Then
            TxtFld16.Text = SalaryObject.getTaxDeposit(False)
        Else
            TxtFld16.Text = txtFld16Edit.Text
        End If
        ' Example: txtTaxDed 1000 and TxtFld16 2500 give 3500.00; with TxtFld15 at 5000, TxtFld17
        ' becomes 1500.00.
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(Me.TxtFld16.Text), "0.00")
        Me.TxtFld17.Text = Format(Val(Me.TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
        SalaryObject.fld16Edit = Val(txtFld16Edit.Text)
        SalaryObject.TotTaxDed = Val(txtWholeTax.Text)
    End Sub
#End Region

    Private Sub TxtEcess_Leave(sender As Object, e As EventArgs) Handles TxtFld1a.Leave, TxtFld1b.Leave, TxtFld2.Leave, TxtFld4b.Leave, TxtFld4c.Leave, TxtFld6.Leave, TxtFld7.Leave, TxtFld8.Leave, TxtFld12.Leave, TxtFld11.Leave, TxtFld10.Leave, TxtFld1c.Leave, TxtFld17.Leave, TxtFld16.Leave, TxtFld15.Leave, TxtFld13III.Leave, TxtSHEC.Leave, TxtSurcharge.Leave, TxtFld337A.Leave, txtOtherSource1922B.Leave, RadTextBox1.Leave, txtHPIncome.Leave
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim dDR As OleDb.OleDbDataReader = Nothing
        Try
            ' The form code is switched only while the search dialog is open and set back to 24Q
            ' afterwards.
            gCurrentFormCode = "24QE"
            FrmSearchDeductee.ShowDialog(Me)
            gCurrentFormCode = "24Q"


            Dim gender As Integer = 0


            ' Closing the search without choosing a deductee leaves the form unchanged.
            If My.Settings.G_DeducteeID = "" Then Exit Sub


Read_DeducteeData:
            dDR = SalaryObject.getDeducteeDR(My.Settings.G_DeducteeID, False)

            If dDR IsNot Nothing Then
                If dDR.HasRows = True Then
                    dDR.Read()
                    Me.empid = My.Settings.G_DeducteeID
                    SalaryObject.Empid = My.Settings.G_DeducteeID

                    ' Gender is read here but applied only after the DOB is set, at the point
                    ' where the combo is filled.
                    gender = Val(Convert.ToString(dDR("Gender")))
                    Me.txtName.Text = Convert.ToString(dDR("FirstName"))
                    Me.TxtPAN.Text = Convert.ToString(dDR("PAN"))
                    Try
                        ' Each time RecState cannot be read, the field is set to 1 and the row is
                        ' read again from the label; this handler keeps no retry flag.
                        RecState = Convert.ToString(dDR("RecState"))
                    Catch ex As Exception
                        dDR.Close()
                        ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'", True)

                        GoTo Read_DeducteeData
                    End Try
                    SalaryObject.DateOfjoin = If(Convert.ToString(dDR("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(dDR("DateOfJoining")))

                    DateTimePickerDOB.Value = IIf(IsDBNull(dDR("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(dDR("DateofBirth")).Trim <> "", dDR("DateofBirth"), CDate("1-jan-1900")))
                    Me.CmbGender.SelectedIndex = IIf(gender < 0 Or gender > 1, 0, gender)
                    If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                        Me.CmbYesNo.SelectedIndex = 0
                    Else
                        Me.CmbYesNo.SelectedIndex = 1
                    End If


                    SalaryObject.Empid = empid
                    ' The deposit is fetched only after empid is on SalaryObject, since
                    ' getTaxDeposit is asked for this deductee's figure.
                    Me.TxtFld16.Text = SalaryObject.getTaxDeposit(False)
                    dDR.Close()
                    Exit Sub
                End If

            End If


            DateTimePickerDOB.Value = CDate("01-01-1900")
            CmbGender.SelectedIndex = 0

        Catch ex As Exception
            ' Unlike GetDeducteeData, errors here are shown to the user.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Finally
            If dDR IsNot Nothing AndAlso Not dDR.IsClosed Then dDR.Close()
        End Try

    End Sub

    Private Sub Cmb80c_SelectedIndexChanging(sender As Object, e As PositionChangingCancelEventArgs)
        Dim strVal As String = ""
        ' The text is taken from the item at the position being moved to, before the change is
        ' made.
        strVal = DirectCast(sender, RadDropDownListEditorElement).Items(e.Position).Text
        Select Case strVal.Trim.ToUpper
            Case "National saving certificate (IX issue)".ToUpper
                ' Choosing this item is cancelled, and the list falls back to its first item both
                ' in index and in displayed text.
                e.Cancel = True
                DirectCast(sender, RadDropDownListEditorElement).SelectedIndex = 0
                DirectCast(sender, RadDropDownListEditorElement).Text = DirectCast(sender, RadDropDownListEditorElement).Items(0).Text
        End Select
    End Sub
End Class

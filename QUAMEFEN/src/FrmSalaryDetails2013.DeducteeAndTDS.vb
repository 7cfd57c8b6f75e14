' Loads a deductee's record into this salary-details form and keeps the form's tax figures in step
' with it. GetDeducteeData and Button3_Click read one deductee row into the controls and
' SalaryObject. Changing date of birth or gender then calls UpdateTDSDetails, which recalculates
' through SalaryObject, applies a year-dependent rebate and writes the total tax into TxtFld15.
' TxtFld17 is that total minus txtWholeTax, which is txtTaxDed plus TxtFld16. The shared flags
' fetchingdata and pauseUpdate stop TextChanged handlers from cascading while values are loaded or
' half-written. Option Compare Text makes the string comparisons below case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Imports GenerateQueries.ClsQueries
Imports GenericClass
Partial Public Class FrmSalaryDetails2013

    Private Sub TxtFld9I_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFld9I.LostFocus

    End Sub

    Private Sub TxtFld9II_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld9I.TextChanged, TxtFld9II.TextChanged
        ' Val turns non-numeric text into 0, so a partly typed field does not throw. For example,
        ' "1200" and "300.5" give TxtFld10 = 1500.5. The sum fires on edits to either field.
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)
    End Sub


    ''' <summary>
    ''' One KeyPress handler serves all these numeric boxes, so every key filter goes through
    ''' DecimalValidsal.
    ''' </summary>
    Private Sub TxtFld1a_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld1a.KeyPress, TxtFld1b.KeyPress, TxtFld2.KeyPress, TxtFld4b.KeyPress, TxtFld4c.KeyPress, TxtFld6.KeyPress, TxtFld8.KeyPress, TxtFld12.KeyPress, TxtFld11.KeyPress, TxtFld10.KeyPress, TxtFld1c.KeyPress, TxtFld13III.KeyPress, TxtSHEC.KeyPress, TxtEcess.KeyPress, TxtSurcharge.KeyPress, txtTaxDed.KeyPress, txtTaxSal.KeyPress
        DecimalValidsal(sender, e)
    End Sub



    Private Sub TxtFld11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld11.TextChanged

    End Sub

    Private Sub TxtFld15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld16.TextChanged, TxtFld15.TextChanged
        ' Skipped while data is being fetched or UpdateTDSDetails has paused updates, so
        ' intermediate values never reach SalaryObject.
        If fetchingdata Or pauseUpdate Then Exit Sub
        SalaryObject.FLD15 = Val(TxtFld15.Text)
        SalaryObject.FLD16 = Val(TxtFld16.Text)
        TxtFld17.Text = Val(TxtFld15.Text) - Val(TxtFld16.Text)
        ' The balance is the tax in TxtFld15 minus the whole tax deducted. For example, 52000 and
        ' 40000 give "12000.00".
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
    End Sub


    Private Sub Label40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Fills the form from the first row of the deductee reader. If there is no row, it sets
    ''' neutral defaults instead. Exceptions are swallowed, and the Finally block always closes the
    ''' reader.
    ''' </summary>
    Public Sub GetDeducteeData(ByVal DeducteeId As String)
        Dim DR As OleDbDataReader = Nothing
        Try

            Dim gender As Int32
            DR = SalaryObject.getDeducteeDR(DeducteeId, False)
            If Not DR Is Nothing AndAlso DR.HasRows = True Then
                DR.Read()
                gender = Val(Convert.ToString(DR.Item("gender")))
                ' Any stored gender outside 0..1 falls back to index 0. For example, a value of 2
                ' shows index 0.
                Me.CmbGender.SelectedIndex = IIf(gender < 0 Or gender > 1, 0, gender)
                Me.txtName.Text = Convert.ToString(DR.Item("FirstName"))
                Me.TxtPAN.Text = Convert.ToString(DR.Item("PAN"))
                Me.RecState = Convert.ToString(DR.Item("RecState"))
                ' A blank or DBNull joining date converts to an empty string, so it becomes the
                ' 01-01-1900 sentinel instead of failing conversion.
                SalaryObject.DateOfjoin = If(Convert.ToString(DR.Item("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(DR.Item("DateOfJoining")))
                ' IIf evaluates both branches. Both are safe here because the inner one only
                ' returns the raw item. Setting Value raises DateTimePickerDOB_ValueChanged.
                Me.DateTimePickerDOB.Value = IIf(IsDBNull(DR.Item("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(DR.Item("DateofBirth")).Trim <> "", DR.Item("DateofBirth"), CDate("1-jan-1900")))
                ' These placeholder PAN values select index 0, and any other PAN selects index 1.
                ' Option Compare Text makes the match case-insensitive.
                If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                    CmbYesNo.SelectedIndex = 0
                Else
                    CmbYesNo.SelectedIndex = 1
                End If

            Else
                DateTimePickerDOB.Value = CDate("01-01-1900")
                CmbGender.SelectedIndex = 0
            End If
        Catch ex As Exception

        Finally
            ' Closes the reader on every path, including after a swallowed exception.
            If DR IsNot Nothing AndAlso Not DR.IsClosed Then DR.Close()
        End Try
    End Sub

    Private Sub DateTimePickerDOB_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePickerDOB.LostFocus

    End Sub

    ''' <summary>
    ''' Pushes the new date into SalaryObject and refreshes the 80CCD1/80TTA display. It
    ''' recalculates only outside a data fetch, so loading a record does not trigger a recalculation
    ''' midway.
    ''' </summary>
    Private Sub DateTimePickerDOB_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePickerDOB.ValueChanged
        SalaryObject.DateOfBirth = Me.DateTimePickerDOB.Value
        ShowMsg80CCD1_ShowHide80TTA_B(0)
        If fetchingdata = False Then
            UpdateTDSDetails()
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the recalculation completes. On any exception it returns False and clears
    ''' pauseUpdate so later edits are not blocked.
    ''' </summary>
    Public Function UpdateTDSDetails() As Boolean
        Dim resl As Boolean
        Dim taxonfld15tot As String = ""
        Try
            resl = False

            ' Runs first so that FLD12 holds the current tax before the rebate is worked out from
            ' it.
            SalaryObject.calculateSalaryDetails(roundoffsalflag, CStr(RecState))
            ' While this is True, writes to TxtFld15/TxtFld16 do not re-enter
            ' TxtFld15_TextChanged.
            pauseUpdate = True
            TxtFld12.Text = SalaryObject.FLD12
            ' Reads RecState straight from DeducteeMaster for the current organisation and
            ' deductee. Quotes are doubled so they stay inside the SQL literals.
            Dim deducteeRecState As String = GetScalarValue("Select RecState From DeducteeMaster Where OrgID = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND DeducteeID = '" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'")
            ' Each year band has its own income ceiling on TxtFld11 and rebate cap on tax
            ' TxtFld12. From 2019 the pair is 500000/12500; 2017-2018 is 350000/2500; 2016 is
            ' 500000/5000; 2013-2015 is 500000/2000. Other years get no rebate.
            Select Case gCurrentFinyear
                Case Is >= 2019
                    ' The rebate applies only when RecState is numerically 0 or 1. Any other state
                    ' keeps the full tax.
                    If (Val(deducteeRecState) = Val("1") Or Val(deducteeRecState) = Val("0")) = True Then
                        ' The rebate is the lesser of the tax and the cap. For example, income
                        ' 480000 with tax 9000 gives rebate 9000 and 0 after rebate. Tax 15000
                        ' gives rebate 12500 and 2500 after rebate.
                        If Val(TxtFld11.Text) <= 500000 Then
                            If (Val(TxtFld12.Text) > 12500) Then
                                TxtRebate.Text = "12500"
                            Else
                                TxtRebate.Text = Val(TxtFld12.Text)
                            End If
                            txtAftRebate.Text = Convert.ToString(Val(TxtFld12.Text) - Val(TxtRebate.Text))
                        Else
                            ' Income above the ceiling gets no rebate, so the tax passes through
                            ' unchanged.
                            TxtRebate.Text = "0"
                            txtAftRebate.Text = TxtFld12.Text
                        End If
                    Else
                        TxtRebate.Text = "0"
                        txtAftRebate.Text = TxtFld12.Text
                    End If
                Case 2017, 2018
                    If (Val(deducteeRecState) = Val("1") Or Val(deducteeRecState) = Val("0")) = True Then
                        ' For example, in 2017, income 340000 with tax 3000 gives rebate 2500 and
                        ' 500 after rebate.
                        If Val(TxtFld11.Text) <= 350000 Then
                            If (Val(TxtFld12.Text) > 2500) Then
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
                Case 2016
                    If (Val(deducteeRecState) = Val("1") Or Val(deducteeRecState) = Val("0")) = True Then
                        ' For example, in 2016, income 450000 with tax 7000 gives rebate 5000 and
                        ' 2000 after rebate.
                        If Val(TxtFld11.Text) <= 500000 Then
                            If (Val(TxtFld12.Text) > 5000) Then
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
                Case 2013, 2014, 2015 'Added Rebate As On Tax Rebate for Indivisual 
                    If (Val(deducteeRecState) = Val("1") Or Val(deducteeRecState) = Val("0")) = True Then
                        ' For example, in 2014, income 500000 with tax 1500 gives rebate 1500 and
                        ' 0 after rebate.
                        If Val(TxtFld11.Text) <= 500000 Then
                            If (Val(TxtFld12.Text) > 2000) Then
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
                ' Years outside every band above get no rebate.
                Case Else
                    TxtRebate.Text = "0"
                    txtAftRebate.Text = TxtFld12.Text
            End Select

            ' Called while pauseUpdate is still True, so the field writes it makes do not trigger
            ' the TxtFld15/TxtFld16 handler.
            CalTax20PANNOTAVBL(SalaryObject.FLD12)

            ' Cleared before TxtFld15 is written, so that write runs TxtFld15_TextChanged and
            ' stores FLD15, FLD16 and the balance.
            pauseUpdate = False

            If roundoffsalflag Then
                ' Each component is rounded to a whole number, with halves going away from zero,
                ' before summing. TxtFld13III is then subtracted unrounded. For example, 2500.5 +
                ' 100.4 gives 2501 + 100 = 2601.
                taxonfld15tot = Math.Round(Val(txtAftRebate.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSurcharge.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtEcess.Text), 0, MidpointRounding.AwayFromZero) + Math.Round(Val(TxtSHEC.Text), 0, MidpointRounding.AwayFromZero) - Val(TxtFld13III.Text)
            Else
                ' Without round-off, the same sum is kept to two decimals.
                taxonfld15tot = Format(Val(txtAftRebate.Text) + Val(TxtSurcharge.Text) + Val(TxtEcess.Text) + Val(TxtSHEC.Text) - Val(TxtFld13III.Text), "0.00")
            End If
            TxtFld15.Text = taxonfld15tot

            resl = True

        Catch ex As Exception
            pauseUpdate = False
            resl = False
        End Try
        UpdateTDSDetails = resl
    End Function

    ''' <summary>
    ''' Stores the selected index as the gender code, then recalculates unless data is being
    ''' fetched.
    ''' </summary>
    Private Sub CmbGender_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGender.SelectedIndexChanged
        SalaryObject.Gender = CmbGender.SelectedIndex
        If fetchingdata = False Then
            UpdateTDSDetails()
        End If
    End Sub
    ''' <summary>
    ''' Replaces the default context menu of these numeric boxes with the shared ConMenu.
    ''' </summary>
    Sub DisableRightClick()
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
    Private Sub TxtPAN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPAN.TextChanged

    End Sub

    ''' <summary>
    ''' Writing txtFld16Edit fires its TextChanged handler, which sets TxtFld16 and the balance. The
    ''' whole tax is then recomputed from the updated TxtFld16.
    ''' </summary>
    Public Sub CalcTaxDeposit()

        Dim resl As Double
        resl = SalaryObject.getTaxDeposit(False)
        Me.txtFld16Edit.Text = resl
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text), "0.00")

    End Sub

    Private Sub TxtFld17_TextChanged(sender As Object, e As EventArgs)
        SalaryObject.FLD17 = Val(TxtFld17.Text)
    End Sub

    Private Sub txtFld16Edit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFld16Edit.KeyPress
        DecimalValidsal(sender, e)
    End Sub

    ''' <summary>
    ''' A blank edit box falls back to the computed deposit, and any other text overrides it.
    ''' Setting TxtFld16 also fires TxtFld15_TextChanged.
    ''' </summary>
    Private Sub txtFld16Edit_TextChanged(sender As Object, e As EventArgs) Handles txtFld16Edit.TextChanged
        If txtFld16Edit.Text.Trim = "" Then
            TxtFld16.Text = SalaryObject.getTaxDeposit(False)
        Else
            TxtFld16.Text = txtFld16Edit.Text
        End If

        ' For example, tax deducted 10000 plus deposit 30000 gives "40000.00". TxtFld17 below is
        ' then TxtFld15 minus this total.
        txtWholeTax.Text = Format(Val(txtTaxDed.Text) + Val(TxtFld16.Text), "0.00")

        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")

        SalaryObject.fld16Edit = Val(txtFld16Edit.Text)
        SalaryObject.TotTaxDed = Val(txtWholeTax.Text)
    End Sub
    Private Sub TxtEcess_Leave(sender As Object, e As EventArgs) Handles TxtFld1a.Leave, TxtFld1b.Leave, TxtFld2.Leave, TxtFld4b.Leave, TxtFld4c.Leave, TxtFld6.Leave, TxtFld7.Leave, TxtFld8.Leave, TxtFld12.Leave, TxtFld11.Leave, TxtFld10.Leave, TxtFld1c.Leave, TxtFld17.Leave, TxtFld16.Leave, TxtFld15.Leave, TxtFld13III.Leave, TxtSHEC.Leave, TxtSurcharge.Leave, TxtFld337A.Leave

    End Sub
    ''' <summary>
    ''' Opens the deductee search dialog and loads the chosen deductee the same way GetDeducteeData
    ''' does. It also records the employee id and fills TxtFld16 from the tax deposit. Any error is
    ''' shown to the user instead of being swallowed.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Dim DR As OleDbDataReader = Nothing
        Try
            gCurrentFormCode = "24QE"
            FrmSearchDeductee.ShowDialog(Me)
            gCurrentFormCode = "24Q" ' to avoid multiple effects on preference form 
            Dim GenderCode As Integer = 0
            ' Nothing is loaded unless a deductee ID is set after the dialog closes.
            If My.Settings.G_DeducteeID <> "" Then
                DR = SalaryObject.getDeducteeDR(My.Settings.G_DeducteeID, False)
                If Not DR Is Nothing AndAlso DR.HasRows = True Then
                    DR.Read()
                    empid = My.Settings.G_DeducteeID
                    SalaryObject.Empid = My.Settings.G_DeducteeID ' Only Required for Transfer fields in Deductee Table.......
                    GenderCode = Val(Convert.ToString(DR.Item("Gender")))
                    Me.txtName.Text = Convert.ToString(DR.Item("FirstName"))
                    Me.TxtPAN.Text = Convert.ToString(DR.Item("PAN"))
                    Me.RecState = Convert.ToString(DR.Item("RecState"))
                    SalaryObject.DateOfjoin = If(Convert.ToString(DR.Item("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(DR.Item("DateOfJoining")))
                    Me.DateTimePickerDOB.Value = IIf(IsDBNull(DR.Item("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(DR.Item("DateofBirth")).Trim <> "", DR.Item("DateofBirth"), CDate("1-jan-1900")))
                    Me.CmbGender.SelectedIndex = IIf(GenderCode < 0 Or GenderCode > 1, 0, GenderCode)

                    If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                        CmbYesNo.SelectedIndex = 0
                    Else
                        CmbYesNo.SelectedIndex = 1
                    End If

                    SalaryObject.Empid = empid ' Must be Earlier Set Value... 
                    ' getTaxDeposit depends on Empid, which the line above sets.
                    TxtFld16.Text = SalaryObject.getTaxDeposit(False)
                    ' Closed here on success. The Finally block checks IsClosed, so it does not
                    ' close the reader a second time.
                    DR.Close()
                Else
                    DateTimePickerDOB.Value = CDate("01-01-1900")
                    CmbGender.SelectedIndex = 0
                End If

            End If

        Catch ex As Exception
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        Finally
            If DR IsNot Nothing AndAlso Not DR.IsClosed Then DR.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Blocks choosing the "National saving certificate (IX issue)" item. It cancels the change and
    ''' puts the list back on its first item.
    ''' </summary>
    Private Sub Cmb80c_SelectedIndexChanging(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangingCancelEventArgs)
        Dim str As String = ""
        str = CType(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Items(e.Position).Text
        Select Case str.Trim.ToUpper
            Case "National saving certificate (IX issue)".ToUpper
                e.Cancel = True
                CType(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).SelectedIndex = 0
                CType(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Text = CType(sender, Telerik.WinControls.UI.RadDropDownListEditorElement).Items(0).Text
        End Select
    End Sub

    ''' <summary>
    ''' For years before 2013, choosing the NSC IX item commits the pending 80C grid edit. Later
    ''' years do nothing.
    ''' </summary>
    Private Sub CmbDsc80C_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim str As String = ""
        str = CType(sender, Telerik.WinControls.RadItem).Text
        Select Case str.Trim.ToUpper
            Case "National saving certificate (IX issue)".ToUpper

                Select Case gCurrentFinyear
                    Case Is < 2013
                        DgvChapterVIA80C.EndEdit()

                    Case Else

                End Select
        End Select

    End Sub

    ''' <summary>
    ''' For years before 2012, choosing 80TTA or 80GGA commits the pending grid edit. Later years do
    ''' nothing.
    ''' </summary>
    Private Sub CmbDsc80TTA_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim str As String = ""
        str = CType(sender, Telerik.WinControls.RadItem).Text
        Select Case str.Trim.ToUpper
            Case "Deduction under section 80TTA".ToUpper, "Deduction under section 80GGA".ToUpper

                Select Case gCurrentFinyear
                    Case Is < 2012
                        DgvChapterVIAOthers.EndEdit()

                    Case Else

                End Select
        End Select
    End Sub

End Class

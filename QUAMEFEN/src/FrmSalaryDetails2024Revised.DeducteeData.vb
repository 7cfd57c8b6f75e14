' Supports the deductee and tax-field part of the salary form. All the listed numeric boxes share
' one keystroke filter. Edits to fields 9I/9II and 15/16 recompute fields 10 and 17.
' GetDeducteeData fills name, PAN, gender and dates from a deductee reader. Setting the birth-date
' picker fires its change handler, which copies the date into ObjSalaryRevised and calls
' ShowMsg80CCD1_ShowHide80TTA_B. Option Compare Text makes the string comparisons here
' case-insensitive.
Option Compare Text
Imports DataAccessLayer
Partial Public Class FrmSalaryDetails2024Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub TxtFld9I_LostFocus(sender As Object, e As EventArgs) Handles TxtFld9I.LostFocus

    End Sub

    Private Sub TxtFld9II_TextChanged(sender As Object, e As EventArgs) Handles TxtFld9II.TextChanged, TxtFld9I.TextChanged
        ' Val reads the leading number and gives 0 for blank or non-numeric text, so "1200" and
        ' "300.5" give 1500.5 and a blank box counts as zero.
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)
    End Sub

    ''' <summary>
    ''' One handler serves every listed box, so a box added to this list gets the same
    ''' DecimalValidsal filtering.
    ''' </summary>
    Private Sub TxtFld1a_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFld6.KeyPress, TxtFld9II.KeyPress, TxtFld9I.KeyPress, TxtFld8.KeyPress, TxtFld4c.KeyPress, TxtFld4b.KeyPress, TxtFld2.KeyPress, TxtFld1c.KeyPress, TxtFld1b.KeyPress, TxtSHEC.KeyPress, TxtSurcharge.KeyPress, TxtEcess.KeyPress, TxtFld17.KeyPress, TxtFld16.KeyPress, TxtFld15.KeyPress, TxtFld13III.KeyPress, TxtFld12.KeyPress, TxtFld11.KeyPress, TxtFld10.KeyPress, TxtFld1a.KeyPress, txtTaxSal.KeyPress, txtTaxDed.KeyPress, TxtFld388A.KeyPress, TxtFld337A.KeyPress
        DecimalValidsal(sender, e)
    End Sub

    Private Sub TxtFld15_TextChanged(sender As Object, e As EventArgs) Handles TxtFld15.TextChanged, TxtFld16.TextChanged
        ' While either flag is set, the handler returns without touching ObjSalaryRevised or field
        ' 17.
        If fetchingdata Then Exit Sub
        If pauseUpdate Then Exit Sub


        ObjSalaryRevised.fld15 = Val(TxtFld15.Text)
        ObjSalaryRevised.fld16 = Val(TxtFld16.Text)

        TxtFld17.Text = Val(TxtFld15.Text) - Val(TxtFld16.Text)
        ' Field 17 ends as field 15 minus the whole-tax box, to two decimals: for example, 50000
        ' and 12000.5 give "38000.50".
        TxtFld17.Text = Format((Val(TxtFld15.Text) - Val(txtWholeTax.Text)), "0.00")


    End Sub
    Private Sub Label40_Click(sender As Object, e As EventArgs)

    End Sub

    Public Sub GetDeducteeData(ByVal DeducteeId As String)
        Dim dR As OleDb.OleDbDataReader = Nothing
        Dim retried As Boolean = False
        Try
1000:       dR = ObjSalaryRevised.getDeducteeDR(DeducteeId, True)
            ' An empty ID closes and discards the reader, so the form falls through to the default
            ' birth date and gender below.
            If DeducteeId = "" AndAlso dR IsNot Nothing Then dR.Close()
            If DeducteeId = "" Then dR = Nothing

            If dR Is Nothing Then GoTo exitFn
            If dR.HasRows = False Then GoTo exitFn
            dR.Read()
            Try
                RecState = Convert.ToString(dR.Item("RecState"))
            Catch ex As Exception
                If My.Settings.G_DeducteeID <> "" AndAlso Not retried Then
                    retried = True
                    dR.Close()
                    ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'", True)
                    ' Sets RecState to 1 for the deductee held in settings, then jumps back once to
                    ' reload the reader. If that setting is empty, or on a second failure, loading
                    ' carries on without a RecState.
                    GoTo 1000
                End If
            End Try

            ' Any gender code outside 0 to 1 selects index 0, so "2" selects 0 and "1" selects 1.
            Dim gen As Integer = Val(Convert.ToString(dR.Item("gender")))
            CmbGender.SelectedIndex = IIf(gen < 0 Or gen > 1, 0, gen)
            txtName.Text = Convert.ToString(dR.Item("FirstName"))
            TxtPAN.Text = Convert.ToString(dR.Item("PAN"))
            RecState = Convert.ToString(dR.Item("RecState"))
            ' A blank joining date becomes 1 January 1900.
            ObjSalaryRevised.DateOfjoin = If(Convert.ToString(dR.Item("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(dR.Item("DateOfJoining")))
            ' A null or blank birth date becomes 1 January 1900. Setting the picker also runs
            ' DateTimePickerDOB_ValueChanged when the value changes.
            DateTimePickerDOB.Value = IIf(IsDBNull(dR.Item("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(dR.Item("DateofBirth")).Trim <> "", dR.Item("DateofBirth"), CDate("1-jan-1900")))
            ObjSalaryRevised.DateOfBirth = DateTimePickerDOB.Value
            ' Because comparison is case-insensitive, "panapplied" also counts as a placeholder
            ' PAN and selects index 0.
            If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                CmbYesNo.SelectedIndex = 0
            Else
                CmbYesNo.SelectedIndex = 1
            End If
            ' Leaving here skips the default values below. The Finally block still closes the
            ' reader.
            Exit Sub
exitFn:
            DateTimePickerDOB.Value = CDate("01-01-1900")
            CmbGender.SelectedIndex = 0

        Catch ex As Exception

        Finally
            ' The outer Catch is empty, so any failure while loading ends silently. This block
            ' still closes an open reader.
            If dR IsNot Nothing AndAlso Not dR.IsClosed Then dR.Close()
        End Try
    End Sub


    Private Sub DateTimePickerDOB_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerDOB.ValueChanged
        ObjSalaryRevised.DateOfBirth = DateTimePickerDOB.Value
        ShowMsg80CCD1_ShowHide80TTA_B(0)
    End Sub

End Class

' Loads one deductee's details into the revised salary form and keeps the dependent amount boxes
' in step as the user types. GetDeducteeData reads one deductee row, fills the name, PAN, gender
' and birth date controls, and copies the dates into ObjSalaryRevised. The fetchingdata and
' pauseUpdate flags stop TxtFld15/TxtFld16 edits from being written back while they are set.
' Because Option Compare Text is on, string comparisons here ignore case.
Option Compare Text

Partial Public Class FrmSalaryDetails2026Revised
    Inherits Telerik.WinControls.UI.RadForm

#Region "Variables"

#End Region

    Private Sub TxtFld9I_LostFocus(sender As Object, e As EventArgs) Handles TxtFld9I.LostFocus

    End Sub

    Private Sub TxtFld9II_TextChanged(sender As Object, e As EventArgs) Handles TxtFld9II.TextChanged, TxtFld9I.TextChanged
        ' Val reads the leading number and gives 0 for text with none, so "100" and "50.5" show
        ' 150.5, and a blank box counts as 0.
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)
    End Sub

    Private Sub TxtFld1a_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFld1a.KeyPress, TxtFld1b.KeyPress, TxtFld2.KeyPress, TxtFld4b.KeyPress, TxtFld4c.KeyPress, TxtFld6.KeyPress, TxtFld8.KeyPress, TxtFld9I.KeyPress, TxtFld9II.KeyPress, TxtFld12.KeyPress, TxtFld11.KeyPress, txtTaxSal.KeyPress, TxtFld10.KeyPress, TxtFld1c.KeyPress, txtTaxDed.KeyPress, TxtFld17.KeyPress, TxtFld16.KeyPress, TxtFld15.KeyPress, TxtFld13III.KeyPress, TxtSHEC.KeyPress, TxtFld337A.KeyPress, TxtEcess.KeyPress, TxtSurcharge.KeyPress, TxtFld388A.KeyPress
        ' This one handler serves every numeric box in the Handles list, so a new box needs the
        ' same validation only by being added to that list.
        DecimalValidsal(sender, e)
    End Sub

    Private Sub TxtFld15_TextChanged(sender As Object, e As EventArgs) Handles TxtFld15.TextChanged, TxtFld16.TextChanged
        If fetchingdata = True Or pauseUpdate = True Then Exit Sub
        ObjSalaryRevised.fld15 = Val(TxtFld15.Text)
        ObjSalaryRevised.fld16 = Val(TxtFld16.Text)
        TxtFld17.Text = Val(TxtFld15.Text) - Val(TxtFld16.Text)
        ' The box shows TxtFld15 minus txtWholeTax to two decimals, so 5000 and 1234.5 give
        ' "3765.50".
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
    End Sub

    Private Sub Label40_Click(sender As Object, e As EventArgs)

    End Sub

    Public Sub GetDeducteeData(ByVal DeducteeId As String)

        Dim reader As OleDb.OleDbDataReader = Nothing
        Dim retried As Boolean = False
        Try

            ' If reading RecState throws, RecState is set to 1 for the configured deductee and the
            ' row is fetched again once. With no configured deductee, or on a second failure, the
            ' loop exits and the row already read is used.
            While (True)
                reader = ObjSalaryRevised.getDeducteeDR(DeducteeId, True)

                ' An empty id never uses a row: any reader opened for it is closed and dropped, so
                ' the form gets the defaults at lnxt.
                If DeducteeId = "" AndAlso reader IsNot Nothing Then reader.Close()
                If DeducteeId = "" Then reader = Nothing
                If reader Is Nothing Then GoTo lnxt
                If reader.HasRows = False Then GoTo lnxt
                reader.Read()
                Try
                    Me.RecState = System.Convert.ToString(reader.Item("RecState"))
                    Exit While
                Catch ex As Exception
                    If My.Settings.G_DeducteeID <> "" AndAlso Not retried Then
                        retried = True
                        reader.Close()
                        ' Single quotes are doubled so the id stays one SQL string literal.
                        DataAccessLayer.ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'", True)
                    Else
                        Exit While
                    End If
                End Try
            End While
            Dim sex As Integer = Val(System.Convert.ToString(reader.Item("gender")))
            ' Gender values outside 0 to 1 map to index 0, so "2" gives 0, and Val turns text with
            ' no number into 0.
            CmbGender.SelectedIndex = IIf(sex < 0 Or sex > 1, 0, sex)
            txtName.Text = System.Convert.ToString(reader.Item("FirstName"))
            TxtPAN.Text = System.Convert.ToString(reader.Item("PAN"))

            Me.RecState = System.Convert.ToString(reader.Item("RecState"))
            ' A blank joining date becomes 1 Jan 1900.
            ObjSalaryRevised.DateOfjoin = If(System.Convert.ToString(reader.Item("DateOfJoining")).Trim = "", CDate("01-01-1900"), System.Convert.ToDateTime(reader.Item("DateOfJoining")))

            ' A null or blank birth date also becomes 1 Jan 1900.
            DateTimePickerDOB.Value = IIf(IsDBNull(reader.Item("DateofBirth")), CDate("1-jan-1900"), _
            IIf(System.Convert.ToString(reader.Item("DateofBirth")).Trim <> "", reader.Item("DateofBirth"), CDate("1-jan-1900")))
            ObjSalaryRevised.DateOfBirth = DateTimePickerDOB.Value

            ' Under Option Compare Text these three placeholders match in any case, so
            ' "panapplied" also selects index 0.
            If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                CmbYesNo.SelectedIndex = 0
            Else
                CmbYesNo.SelectedIndex = 1
            End If

            ' Returning here skips the defaults at lnxt, and the Finally block still closes the
            ' reader.
            Exit Sub
lnxt:
            DateTimePickerDOB.Value = "01-01-1900"
            CmbGender.SelectedIndex = 0
        Catch ex As Exception
        Finally
            ' The reader is closed on every path, including early exits and swallowed errors.
            If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
        End Try
    End Sub

    Private Sub DateTimePickerDOB_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerDOB.ValueChanged
        ' The object's birth date is kept in step with the picker before the 80CCD/80TTA messages
        ' are refreshed with argument 0.
        ObjSalaryRevised.DateOfBirth = DateTimePickerDOB.Value
        ShowMsg80CCD1_ShowHide80TTA_B(0)
    End Sub
End Class

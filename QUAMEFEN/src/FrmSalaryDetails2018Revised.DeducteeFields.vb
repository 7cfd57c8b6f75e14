' Handles the deductee fields of the 2018 revised salary form: it filters keystrokes, keeps
' running totals and loads a deductee's record. GetDeducteeData reads one row through
' ObjSalaryRevised.getDeducteeDR and copies the name, PAN, gender and dates into the controls and
' into ObjSalaryRevised. The DOB picker handler also updates ObjSalaryRevised. The text handlers
' store fld15 and fld16 in ObjSalaryRevised and recompute TxtFld17 unless fetchingdata or
' pauseUpdate is set.
Option Compare Text
Imports QUAMEFEN.ModCommon

Partial Public Class FrmSalaryDetails2018Revised
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub TxtFld9I_LostFocus(sender As System.Object, e As System.EventArgs) Handles TxtFld9I.LostFocus


    End Sub


    Private Sub TxtFld9II_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtFld9I.TextChanged, TxtFld9II.TextChanged

        ' Val reads leading digits and gives 0 for blank text, so "1500" and "" give 1500.
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)

    End Sub

    Private Sub TxtFld1a_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtFld1a.KeyPress, TxtFld1b.KeyPress, TxtFld2.KeyPress, TxtFld4b.KeyPress, TxtFld4c.KeyPress, TxtFld6.KeyPress, TxtFld8.KeyPress, TxtFld9I.KeyPress, TxtFld9II.KeyPress, TxtFld12.KeyPress, TxtFld11.KeyPress, TxtFld10.KeyPress, TxtFld1c.KeyPress, TxtFld17.KeyPress, TxtFld16.KeyPress, TxtFld15.KeyPress, TxtFld13III.KeyPress, TxtSHEC.KeyPress, TxtEcess.KeyPress, TxtSurcharge.KeyPress, txtTaxDed.KeyPress, txtTaxSal.KeyPress, TxtFld337A.KeyPress
        ' One shared handler applies DecimalValidsal to every listed amount box.
        DecimalValidsal(sender, e)
    End Sub

    Private Sub TxtFld15_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtFld16.TextChanged, TxtFld15.TextChanged

        ' While either flag is set, nothing is stored or recomputed.
        If fetchingdata Or pauseUpdate Then Exit Sub

        ObjSalaryRevised.fld15 = Val(TxtFld15.Text)
        ObjSalaryRevised.fld16 = Val(TxtFld16.Text)

        TxtFld17.Text = Val(TxtFld15.Text) - Val(TxtFld16.Text)

        ' This assignment sets what TxtFld17 finally shows: fld15 "5000" with whole tax "1200.5"
        ' gives "3799.50".
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")


    End Sub
    Private Sub Label40_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Sub GetDeducteeData(ByVal DeducteeId As String)
        Dim rs As OleDb.OleDbDataReader = Nothing
        Dim retried As Boolean = False
        Try
            Dim gen As Integer
            Dim dataFound As Boolean = False

            ' Repeats once only when RecState cannot be converted and a saved deductee ID exists:
            ' that row is set to RecState=1 and the record is read again. With no saved ID, or on a
            ' second failure, the error is ignored and the record is used as read.
            While (1 = 1)
                rs = ObjSalaryRevised.getDeducteeDR(DeducteeId, True)
                ' An empty ID discards any reader, so the loop exits with no data and the defaults
                ' below are applied.
                If DeducteeId = "" AndAlso rs IsNot Nothing Then rs.Close()
                If DeducteeId = "" Then rs = Nothing
                If rs Is Nothing Then Exit While
                If Not rs.HasRows Then Exit While


                rs.Read()
                Try
                    RecState = Convert.ToString(rs("RecState"))
                Catch ex As Exception
                    If My.Settings.G_DeducteeID <> "" AndAlso Not retried Then
                        retried = True
                        rs.Close()
                        ' Single quotes in the saved ID are doubled to keep the SQL string literal
                        ' intact.
                        DataAccessLayer.ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'", True)
                        Continue While
                    End If
                End Try

                dataFound = True
                Exit While
            End While

            If dataFound Then
                gen = Val(Convert.ToString(rs("gender")))
                ' Codes outside 0..1 fall back to index 0, so a stored 2 shows index 0.
                CmbGender.SelectedIndex = IIf(gen < 0 Or gen > 1, 0, gen)

                txtName.Text = Convert.ToString(rs("FirstName"))

                TxtPAN.Text = Convert.ToString(rs("PAN"))
                RecState = Convert.ToString(rs("RecState"))

                ' A blank joining date becomes 1 Jan 1900 rather than failing conversion.
                ObjSalaryRevised.DateOfjoin = If(Convert.ToString(rs("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(rs("DateOfJoining")))


                DateTimePickerDOB.Value = IIf(IsDBNull(rs("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(rs("DateofBirth")).Trim <> "", rs("DateofBirth"), CDate("1-jan-1900")))
                ObjSalaryRevised.DateOfBirth = DateTimePickerDOB.Value

                ' These placeholder PAN values select index 0, and any other PAN selects index 1.
                If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then CmbYesNo.SelectedIndex = 0 Else CmbYesNo.SelectedIndex = 1


                ' Leaving here skips the defaults, and the Finally block still closes the reader.
                Exit Sub
            End If

            DateTimePickerDOB.Value = "01-01-1900"
            CmbGender.SelectedIndex = 0
        Catch ex As Exception


        Finally
            ' The empty Catch swallows errors, so this close runs on every path.
            If rs IsNot Nothing AndAlso Not rs.IsClosed Then rs.Close()
        End Try

    End Sub

    Private Sub DateTimePickerDOB_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePickerDOB.ValueChanged
        ObjSalaryRevised.DateOfBirth = DateTimePickerDOB.Value
        ' Stores the new date before calling ShowMsg80CCD1_ShowHide80TTA_B with 0.
        ShowMsg80CCD1_ShowHide80TTA_B(0)
    End Sub
End Class

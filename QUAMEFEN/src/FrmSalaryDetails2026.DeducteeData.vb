' Keeps derived salary fields in sync as text boxes change, restricts typed input through a shared
' key-press validator, and loads a deductee's personal details into the form. GetDeducteeData
' reads through SalaryObject.getDeducteeDR and fills the gender, name, PAN, date and
' specified/non-specified controls, then closes the reader. A change to date of birth is copied
' into SalaryObject and recalculates TDS unless fetchingdata is set. Option Compare Text makes
' string comparisons here, such as the PAN checks, ignore case.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DataAccessLayer
Imports GenricClass
Imports Telerik.WinControls.UI.SpreadFileFormat

Partial Public Class FrmSalaryDetails2026
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub TxtFld9II_TextChanged(sender As Object, e As EventArgs) Handles TxtFld9I.TextChanged, TxtFld9II.TextChanged
        ' Val reads only leading numeric text, so a blank box counts as 0; for example, "1200" and
        ' "300.5" give 1500.5.
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)

    End Sub

    Private Sub TxtFld1a_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFld1a.KeyPress, TxtFld1b.KeyPress, TxtFld2.KeyPress, TxtFld4b.KeyPress, TxtFld4c.KeyPress, TxtFld6.KeyPress, TxtFld8.KeyPress, TxtFld11.KeyPress, TxtFld10.KeyPress, TxtFld12.KeyPress, TxtFld1c.KeyPress, TxtFld13III.KeyPress, TxtSHEC.KeyPress, TxtEcess.KeyPress, TxtSurcharge.KeyPress, txtTaxSal.KeyPress, txtTaxDed.KeyPress, TxtFld337A.KeyPress, TxtFld388A.KeyPress, RadTextBox1.KeyPress

        ' One handler serves every listed box, so DecimalValidsal alone decides which keystrokes
        ' are accepted.
        DecimalValidsal(sender, e)
    End Sub
    Private Sub TxtFld15_TextChanged(sender As Object, e As EventArgs) Handles TxtFld15.TextChanged, TxtFld16.TextChanged
        ' Skipped while data is loading or updates are paused, so filling the boxes does not write
        ' back into SalaryObject.
        If fetchingdata = True Or pauseUpdate Then Exit Sub
        SalaryObject.fld15 = Val((TxtFld15.Text))
        SalaryObject.fld16 = Val((TxtFld16.Text))
        ' The next assignment replaces this value, so TxtFld17 ends as TxtFld15 minus txtWholeTax
        ' to two decimals; for example, 50000 and 4500 give "45500.00".
        TxtFld17.Text = Val(TxtFld15.Text) - Val(TxtFld16.Text)

        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
    End Sub

    Public Sub GetDeducteeData(ByVal DeducteeId As String)

        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim retried As Boolean = False
        Try


            ' Reads RecState first; if that read throws and a global deductee ID is set, RecState
            ' is written as 1 and the record is fetched again once. Every other path leaves the loop
            ' after one pass.
            Do
                dr = SalaryObject.getDeducteeDR(DeducteeId, False)

                ' A Nothing reader means no record, and the check after the loop applies the
                ' defaults.
                If dr Is Nothing Then Exit Do

                If dr.HasRows Then
                    dr.Read()
                    Try
                        RecState = Convert.ToString(dr("RecState"))
                        Exit Do
                    Catch ex As Exception
                        If My.Settings.G_DeducteeID <> "" AndAlso Not retried Then
                            retried = True
                            dr.Close()
                            ' Quotes are doubled so an apostrophe in the stored ID keeps the SQL
                            ' literal intact. The retried flag limits this to one extra read.
                            ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'", True)
                            Continue Do
                        End If

                    End Try
                    Exit Do
                End If
                Exit Do

            Loop

            ' When there is no record, 1900-01-01 serves as the empty date and gender falls back
            ' to the first entry.
            If dr Is Nothing OrElse Not dr.HasRows Then
                DateTimePickerDOB.Value = CDate("01-01-1900")
                CmbGender.SelectedIndex = 0
                Exit Sub
            End If

            Dim JuridcListed As Integer = Val(Convert.ToString(dr("gender")))
            ' Values outside 0 to 1 map to index 0; for example, 2 gives 0.
            CmbGender.SelectedIndex = IIf((JuridcListed < 0) Or (JuridcListed > 1), 0, JuridcListed)
            txtName.Text = Convert.ToString(dr("FirstName"))
            TxtPAN.Text = Convert.ToString(dr("PAN"))
            RecState = Convert.ToString(dr("RecState"))

            ' A blank joining date is stored as 1900-01-01 rather than failing conversion.
            SalaryObject.DateOfjoin = If(Convert.ToString(dr("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(dr("DateOfJoining")))
            DateTimePickerDOB.Value = IIf(IsDBNull(dr("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(dr("DateofBirth")).Trim <> "", dr("DateofBirth"), CDate("1-jan-1900")))

            ' Because comparison ignores case, "pannotavbl" also selects index 0.
            If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                CmbYesNo.SelectedIndex = 0
            Else
                CmbYesNo.SelectedIndex = 1
            End If

            If gCurrentFinyear >= 2025 Then
                cmbSpeciNonSpeci.Visible = True
                Try
                    If String.IsNullOrEmpty(Convert.ToString(dr("SpeciNonSpeci"))) Then
                        cmbSpeciNonSpeci.SelectedIndex = 0
                    Else
                        cmbSpeciNonSpeci.SelectedIndex = cmbSpeciNonSpeci.FindStringExact(Convert.ToString(dr("SpeciNonSpeci")))
                    End If
                Catch ex As Exception
                    cmbSpeciNonSpeci.SelectedIndex = 0
                End Try
            End If

        Catch ex As Exception
        Finally
            ' Runs on every path, including the early Exit Sub and exceptions that are swallowed.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        End Try
    End Sub
    Private Sub DateTimePickerDOB_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerDOB.ValueChanged
        SalaryObject.DateOfBirth = DateTimePickerDOB.Value
        ShowMsg80CCD1_ShowHide80TTA_B(0)

        ' During a load, TDS recalculation is skipped.
        If fetchingdata = False Then UpdateTDSDetails()
    End Sub
End Class

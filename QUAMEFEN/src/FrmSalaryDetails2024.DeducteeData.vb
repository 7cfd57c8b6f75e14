' Option Compare Text makes string comparisons here case-insensitive, such as the PAN checks and
' the deductee-ID test. This partial form class wires salary text boxes to totals and to the
' salary object, sends keystrokes from many amount fields through one shared validator, and loads
' a deductee's record into the form. GetDeducteeData fills the controls from a single reader row.
' Setting the birth-date picker there raises DateTimePickerDOB_ValueChanged, which copies the date
' into SalaryObject and refreshes TDS only when fetchingdata is off.
Option Compare Text

Partial Public Class FrmSalaryDetails2024
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub TxtFld9II_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld9I.TextChanged, TxtFld9II.TextChanged
        ' Val reads leading digits and gives 0 for blank or non-numeric text, so "12abc" plus ""
        ' shows 12.
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)
    End Sub

    Private Sub TxtFld1a_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld1b.KeyPress, TxtFld2.KeyPress, TxtFld4b.KeyPress, TxtFld4c.KeyPress, TxtFld6.KeyPress, TxtFld8.KeyPress, TxtFld12.KeyPress, TxtFld11.KeyPress, TxtFld10.KeyPress, TxtFld1c.KeyPress, TxtFld13III.KeyPress, TxtSHEC.KeyPress, TxtEcess.KeyPress, TxtSurcharge.KeyPress, txtTaxDed.KeyPress, txtTaxSal.KeyPress, TxtFld337A.KeyPress, RadTextBox1.KeyPress, TxtFld1a.KeyPress, TxtFld388A.KeyPress
        DecimalValidsal(sender, e)
    End Sub

    Private Sub TxtFld15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld16.TextChanged, TxtFld15.TextChanged
        ' This skips writes back to SalaryObject while the form is being filled or updates are
        ' paused.
        If fetchingdata Or pauseUpdate Then Return
        SalaryObject.fld15 = Val(TxtFld15.Text)
        SalaryObject.fld16 = Val(TxtFld16.Text)
        TxtFld17.Text = Val(TxtFld15.Text) - Val(TxtFld16.Text)
        TxtFld17.Text = Format(Val(TxtFld15.Text) - Val(txtWholeTax.Text), "0.00")
    End Sub

    Public Sub GetDeducteeData(ByVal DeducteeId As String)
        Dim Data As OleDb.OleDbDataReader = Nothing
        Dim retried As Boolean = False
        Try
            ' Reads the deductee row. If RecState cannot be read, the row is marked RecState=1 and
            ' read again once. With no deductee ID set, or on a second failure, the loop ends and
            ' loading continues with the row already read.
            While 1
                Data = SalaryObject.getDeducteeDR(DeducteeId, False)
                If Data Is Nothing OrElse Not Data.HasRows Then
                    ' With no matching row, the form gets a 1-Jan-1900 birth date and the first
                    ' gender entry, and loading stops.
                    DateTimePickerDOB.Value = "01-01-1900"
                    CmbGender.SelectedIndex = 0
                    Return
                End If
                ' Only the first row of the reader is used.
                Data.Read()
                Try
                    RecState = Convert.ToString(Data("RecState"))
                    Exit While
                Catch ex As Exception
                    If My.Settings.G_DeducteeID <> "" AndAlso Not retried Then
                        retried = True
                        Data.Close()
                        DataAccessLayer.ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" & My.Settings.G_DeducteeID.Replace("'", "''") & "'", True)
                    Else
                        Exit While
                    End If
                End Try
            End While
            Dim gen As Integer = Val(Convert.ToString(Data!gender))

            ' Any gender code outside 0 to 1 falls back to index 0, so 2 becomes 0 and 1 stays 1.
            CmbGender.SelectedIndex = IIf((gen < 0) Or gen > 1, 0, gen)
            txtName.Text = Convert.ToString(Data!FirstName)
            TxtPAN.Text = Convert.ToString(Data!PAN)
            RecState = Convert.ToString(Data!RecState)

            ' A DBNull or blank joining date turns into an empty string and so takes the
            ' 1-Jan-1900 default.
            SalaryObject.DateOfjoin = If(Convert.ToString(Data!DateOfJoining).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(Data!DateOfJoining))
            ' Both DBNull and blank text give the 1-Jan-1900 default, and any other value is
            ' passed to the picker unchanged.
            DateTimePickerDOB.Value = IIf(IsDBNull(Data("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(Data("DateofBirth")).Trim <> "", (Data("DateofBirth")), CDate("1-jan-1900")))
            ' These three placeholder PANs select index 0 in any letter case, and every other PAN
            ' selects index 1.
            If Me.TxtPAN.Text = "PANNOTAVBL" Or Me.TxtPAN.Text = "PANINVALID" Or Me.TxtPAN.Text = "PANAPPLIED" Then
                Me.CmbYesNo.SelectedIndex = 0
            Else
                Me.CmbYesNo.SelectedIndex = 1
            End If
            If gCurrentFinyear >= 2025 Then
                cmbSpeciNonSpeci.Visible = True
                Try
                    If String.IsNullOrEmpty(Convert.ToString(Data!SpeciNonSpeci)) Then
                        cmbSpeciNonSpeci.SelectedIndex = 0
                    Else
                        cmbSpeciNonSpeci.SelectedIndex = cmbSpeciNonSpeci.FindStringExact(Convert.ToString(Data!SpeciNonSpeci))
                    End If
                Catch ex As Exception
                    cmbSpeciNonSpeci.SelectedIndex = 0
                End Try
            End If

        Catch ex As Exception
            ' Any error while loading is shown to the user, and the fields set so far stay as they
            ' are.
            ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Return
        Finally
            ' Finally also runs after the early Return for a missing row, so the reader is closed
            ' on every path.
            If Data IsNot Nothing AndAlso Not Data.IsClosed Then Data.Close()
        End Try
    End Sub

    Private Sub DateTimePickerDOB_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerDOB.ValueChanged
        SalaryObject.DateOfBirth = DateTimePickerDOB.Value
        ShowMsg80CCD1_ShowHide80TTA_B(0)
        ' The date is always copied to SalaryObject, but TDS is recalculated only outside a data
        ' load.
        If Not fetchingdata Then UpdateTDSDetails()
    End Sub
End Class

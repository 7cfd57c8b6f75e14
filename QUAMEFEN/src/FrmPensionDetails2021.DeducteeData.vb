' Keeps the deductee section of this pension form in step with SalaryObject. Text-change handlers
' recompute derived fields and copy values into SalaryObject, and key presses on numeric boxes are
' filtered through DecimalValidsal. GetDeducteeData reads one deductee row and fills the name,
' PAN, gender and date controls. Setting the birth-date picker fires its ValueChanged handler,
' which runs UpdateTDSDetails unless fetchingdata is set.
Option Compare Text

Imports DataAccessLayer
Imports Telerik.WinControls.UI

Partial Public Class FrmPensionDetails2021
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub TxtFld9II_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld9I.TextChanged, TxtFld9II.TextChanged

        ' Val turns non-numeric text into 0, so "1500" plus "abc" gives 1500; the sum is rebuilt
        ' whenever either box changes.
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)
    End Sub
    Private Sub TxtFld1a_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld1a.KeyPress, TxtFld4c.KeyPress, TxtFld6.KeyPress, TxtFld8.KeyPress, TxtFld12.KeyPress, TxtFld11.KeyPress, TxtFld10.KeyPress, TxtFld13III.KeyPress, TxtSHEC.KeyPress, TxtEcess.KeyPress, TxtSurcharge.KeyPress, TxtFld337A.KeyPress, RadTextBox1.KeyPress
        DecimalValidsal(sender, e)
    End Sub


    Private Sub TxtFld15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtFld17.TextChanged
        If fetchingdata Or pauseUpdate Then Exit Sub
        SalaryObject.fld17 = Val(TxtFld17.Text)
        SalaryObject.fld16 = Val(TxtFld16.Text)
    End Sub

    Public Sub GetDeducteeData(ByVal DeducteeId As String)
        Dim DR As OleDb.OleDbDataReader = Nothing
        Dim Gender As Integer
        Try
            ' If reading RecState throws and a deductee ID is stored in settings, that deductee's
            ' RecState is set to 1 and the row is read again. With no stored ID the loop exits on
            ' the row already read.
            Do
                DR = SalaryObject.getDeducteeDR(DeducteeId, False)
                If DR Is Nothing Then GoTo NoDeducteeData
                If DR.HasRows = False Then GoTo NoDeducteeData
                DR.Read()
                Try
                    RecState = Convert.ToString(DR("RecState"))
                    Exit Do
                Catch ex As Exception
                    If My.Settings.G_DeducteeID <> "" Then
                        DR.Close()
                        ClsDLDataManager.executequery("UPDATE DeducteeMaster SET RecState=1 WHERE DeducteeID='" & Replace(My.Settings.G_DeducteeID, "'", "''") & "'", True)
                        Continue Do
                    Else : Exit Do
                    End If
                End Try
            Loop
            Gender = Val(Convert.ToString(DR("gender")))

            ' Any gender outside 0 to 1 falls back to index 0; for example, 2 shows as 0.
            CmbGender.SelectedIndex = IIf(Gender < 0 Or Gender > 1, 0, Gender)


            txtName.Text = Convert.ToString(DR("FirstName"))

            TxtPAN.Text = Convert.ToString(DR("PAN"))
            RecState = Convert.ToString(DR("RecState"))
            ' A blank joining date becomes 1 Jan 1900, so later code always gets a date.
            SalaryObject.DateOfjoin = If(Convert.ToString(DR("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(DR("DateOfJoining")))
            DateTimePickerDOB.Value = IIf(IsDBNull(DR("DateofBirth")), CDate("1-jan-1900"), IIf(Convert.ToString(DR("DateofBirth")).Trim <> "", DR("DateofBirth"), CDate("1-jan-1900")))
            ' The three PAN marker values select index 0 and any other PAN selects index 1.
            If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then CmbYesNo.SelectedIndex = 0 Else CmbYesNo.SelectedIndex = 1
            ' Leaves before the NoDeducteeData defaults, and Finally still closes the reader.
            Exit Sub
NoDeducteeData:
            DateTimePickerDOB.Value = "01-01-1900"
            CmbGender.SelectedIndex = 0
        Catch ex As Exception

        Finally
            If DR IsNot Nothing AndAlso Not DR.IsClosed Then DR.Close()
        End Try
    End Sub

    Private Sub DateTimePickerDOB_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePickerDOB.ValueChanged
        SalaryObject.DateOfBirth = DateTimePickerDOB.Value
        ShowMsg80CCD1_ShowHide80TTA_B(0)
        If fetchingdata = False Then
            UpdateTDSDetails()
        End If
    End Sub

End Class

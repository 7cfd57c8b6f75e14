' Holds the deductee-detail handlers of the pension form. Two part amounts are summed into a total
' box, and the listed amount boxes are limited to decimal input. Two further amounts are copied
' into ObjPensionRevised unless fetchingdata or pauseUpdate is set. GetDeducteeData loads one
' deductee row into name, PAN, gender and birth date, and stores the joining date on
' ObjPensionRevised. Option Compare Text makes the PAN placeholder comparisons case-insensitive.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Primitives
Imports System.Data.OleDb

Partial Public Class FrmPensionDetails2021Revised
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub TxtFld9I_LostFocus(sender As Object, e As EventArgs) Handles TxtFld9I.LostFocus

    End Sub

    Private Sub TxtFld9II_TextChanged(sender As Object, e As EventArgs) Handles TxtFld9I.TextChanged, TxtFld9II.TextChanged
        ' Val turns empty or non-numeric text into 0, so "1200" and "" give a total of 1200; this
        ' runs when either part box changes.
        TxtFld10.Text = Val(TxtFld9II.Text) + Val(TxtFld9I.Text)
    End Sub

    Private Sub TxtFld1a_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtFld1a.KeyPress, TxtFld4c.KeyPress, TxtFld6.KeyPress, TxtFld8.KeyPress, TxtFld9I.KeyPress, TxtFld9II.KeyPress, TxtFld12.KeyPress, TxtFld11.KeyPress, TxtFld10.KeyPress, TxtFld16.KeyPress, TxtFld15.KeyPress, TxtFld13III.KeyPress, TxtSHEC.KeyPress, TxtEcess.KeyPress, TxtSurcharge.KeyPress, TxtFld337A.KeyPress
        ' One shared handler checks each key against the box that raised it.
        DecimalValidsal(CType(sender, RadTextBox), e)
    End Sub


    Private Sub TxtFld15_TextChanged(sender As Object, e As EventArgs) Handles TxtFld16.TextChanged, TxtFld15.TextChanged
        ' While either flag is set, text changes leave the stored fld15 and fld16 values
        ' untouched.
        If fetchingdata = True Then
            Exit Sub
        End If
        If pauseUpdate = True Then
            Exit Sub
        End If
        ObjPensionRevised.fld15 = Val(TxtFld15.Text)
        ObjPensionRevised.fld16 = Val(TxtFld16.Text)
    End Sub
    Private Sub Label40_Click(sender As Object, e As EventArgs)

    End Sub

    Public Sub GetDeducteeData(DeducteeId As String)
        Dim dr As OleDb.OleDbDataReader = Nothing
        Try
            Dim Gender As Integer
            ' Only the first returned row is read.
            dr = ObjPensionRevised.getDeducteeDR(DeducteeId, True)
            If Not dr Is Nothing Then
                If dr.HasRows = True Then
                    dr.Read()
                    ' A null or blank birth date falls back to 1 January 1900.
                    Me.DateTimePickerDOB.Value = IIf(IsDBNull(dr("DateofBirth")), "1-jan-1900", IIf(Convert.ToString(dr("DateofBirth")).Trim <> "", dr("DateofBirth"), "1-jan-1900"))
                    Gender = Val(Convert.ToString(dr("gender")))
                    txtName.Text = Convert.ToString(dr("FirstName").ToString())
                    TxtPAN.Text = Convert.ToString(dr("PAN"))
                    RecState = Convert.ToString(dr("RecState"))
                    ObjPensionRevised.DateOfjoin = If(Convert.ToString(dr("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(dr("DateOfJoining")))
                    Gender = Val(Convert.ToString(dr("gender")))
                    ' Gender codes outside 0 to 1 select index 0, so a stored 2 shows as index 0.
                    Me.CmbGender.SelectedIndex = IIf(Gender < 0 Or Gender > 1, 0, Gender)
                    Me.txtName.Text = Convert.ToString(dr("FirstName"))
                    Me.TxtPAN.Text = Convert.ToString(dr("PAN"))
                    RecState = Convert.ToString(dr("RecState"))
                    ObjPensionRevised.DateOfjoin = If(Convert.ToString(dr("DateOfJoining")).Trim = "", CDate("01-01-1900"), Convert.ToDateTime(dr("DateOfJoining")))
                    Me.DateTimePickerDOB.Value = IIf(IsDBNull(dr("DateofBirth")), "1-jan-1900", IIf(Convert.ToString(dr("DateofBirth")).Trim <> "", dr("DateofBirth"), "1-jan-1900"))
                    ObjPensionRevised.DateOfBirth = DateTimePickerDOB.Value
                    ' Any of these three placeholder PAN values selects index 0, and any other
                    ' text selects index 1.
                    If TxtPAN.Text = "PANNOTAVBL" Or TxtPAN.Text = "PANINVALID" Or TxtPAN.Text = "PANAPPLIED" Then
                        CmbYesNo.SelectedIndex = 0
                    Else
                        CmbYesNo.SelectedIndex = 1
                    End If
                    ' The name stays editable only while bAddNewRevised is set.
                    If bAddNewRevised = True Then
                        txtName.Enabled = True
                    Else
                        txtName.Enabled = False
                    End If
                    Exit Sub
                End If
            End If
            ' This is reached only when no reader or no row came back, and it resets the birth
            ' date and gender to defaults.
            Me.DateTimePickerDOB.Value = "01-01-1900"
            Me.CmbGender.SelectedIndex = 0
        Catch ex As Exception

        Finally
            ' Runs on every path, including the early Exit Sub, so the reader is always closed.
            If dr IsNot Nothing Then dr.Close()
        End Try

    End Sub

    Private Sub DateTimePickerDOB_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerDOB.ValueChanged
        ' Keeps the stored birth date in step with the picker before refreshing the dependent
        ' display.
        ObjPensionRevised.DateOfBirth = DateTimePickerDOB.Value
        ShowMsg80CCD1_ShowHide80TTA_B(0)
    End Sub
End Class

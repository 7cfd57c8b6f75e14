' Copies a stored 15G/15H declarant from objDeductee into the form and checks the PAN when its box
' loses focus. GetRecords converts each field to text, applies list positions only when they are
' in range, looks up the state name by its order number and picks the form-type radio button. An
' exception stops the filling part way, then is reported and logged.
Option Compare Text

Imports DataAccessLayer

''' <summary>
''' Loading of a stored 15G/15H declarant into the screen (GetRecords) and the PAN lost-focus
''' check, on the pattern of FrmDeducteeMaster, for this form's ClsDLDeductee15GH object.
''' </summary>
Partial Public Class FrmDeducteeMaster15GH
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub GetRecords()
        Try
            Clslogger.LogInfo("Entering getRecords (15G/15H)")
            txtDetucteeCode.Text = Convert.ToString(objDeductee.D_DeducteeCode)
            txtName.Text = Convert.ToString(objDeductee.D_Name)
            txtFlat_Door_Block.Text = Convert.ToString(objDeductee.D_FlatNo)
            txt_Prem_Building.Text = Convert.ToString(objDeductee.D_Building)
            txt_Road_Street_Lane.Text = Convert.ToString(objDeductee.D_Road)
            txt_Area_Locality.Text = Convert.ToString(objDeductee.D_Area)
            txt_Town_City_Dist.Text = Convert.ToString(objDeductee.D_Town)
            TextBoxPIN.Text = Convert.ToString(objDeductee.D_PinCode)
            TextBoxPANNo.Text = Convert.ToString(objDeductee.D_PAN)
            txtEmailOfDeductee.Text = Convert.ToString(objDeductee.D_EmailId)
            txtFatherName.Text = Convert.ToString(objDeductee.D_FatherName)
            txtDesigOfEmp.Text = Convert.ToString(objDeductee.D_Designation)
            txtDedStdCode.Text = Convert.ToString(objDeductee.D_DedSTDCode)
            txtDedTelephone.Text = Convert.ToString(objDeductee.D_DedTelephone)
            txtDedMobile.Text = Convert.ToString(objDeductee.D_DedMobileNo)
            ' Setting the picker raises DTP_DOB_ValueChanged, which resets dtflag to True and
            ' writes the date back only once FirstTimeLoad is False.
            If IsDate(objDeductee.D_DateofBirth) Then DTP_DOB.Value = CDate(objDeductee.D_DateofBirth)
            ' Out-of-range positions are skipped. With three items, "1" selects the second and "5"
            ' changes nothing.
            If Val(Convert.ToString(objDeductee.D_Gender)) < cmbGenderOfDeductee.Items.Count Then cmbGenderOfDeductee.SelectedIndex = Val(Convert.ToString(objDeductee.D_Gender))
            If Val(Convert.ToString(objDeductee.D_RecptType)) < CmbRecipientType.Items.Count Then CmbRecipientType.SelectedIndex = Val(Convert.ToString(objDeductee.D_RecptType))
            Dim sState As String = Convert.ToString(objDeductee.D_State)
            ' Val reads the stored order number, so "12" queries Order1 = 12 and non-numeric text
            ' queries 0.
            If sState <> "" Then CmbState.Text = ClsDLDataManager.GetScalarValue("select text from pickcode where pickcode = 4 And Order1 = " & CInt(Val(sState))) & ""
            ' A state name that matches no item leaves nothing selected, so the first item is
            ' chosen instead.
            If CmbState.SelectedIndex < 0 AndAlso CmbState.Items.Count > 0 Then CmbState.SelectedIndex = 0
            ' Any other type text leaves both radio buttons as they were.
            Select Case Convert.ToString(objDeductee.D_DedForm15Type).ToUpper
                Case "15H", "H" : RdbForm15H.Checked = True
                Case "15G", "G" : RdbForm15G.Checked = True
            End Select
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
        End Try
    End Sub

    ''' <summary>Panhelp shows "V" for a PAN of the form AAAAA9999A and "F" otherwise.</summary>
    Private Sub TextBoxPANNo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxPANNo.LostFocus
        ' Trimming and uppercasing first means " abcde1234f " is stored as "ABCDE1234F" and marked
        ' "V".
        TextBoxPANNo.Text = TextBoxPANNo.Text.Trim.ToUpper
        Panhelp.Text = IIf(System.Text.RegularExpressions.Regex.IsMatch(TextBoxPANNo.Text, "^[A-Z]{5}[0-9]{4}[A-Z]$"), "V", "F")
    End Sub
End Class

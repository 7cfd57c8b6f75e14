' Validates the registration form, saves the details to the UserRegistrationInfo table and closes
' the dialog with OK. The submit handler checks the CD key (only while its panel is shown), then
' each required field, the e-mail and the two optional dates, stopping at the first failure. It
' then normalises the key, copies the entered values into shared US* fields and reads the table.
' If the first stored row already has the same non-empty key, that data is overwritten; otherwise
' InsertRecords is called.
Option Compare Text
Imports System.Data.OleDb
Imports DataAccessLayer.ClsDLDataManager
Partial Class CyleVan_FrmUserRegistration
    Inherits Telerik.WinControls.UI.RadForm

	''' <summary>
	''' Every failed check shows a message, usually moves focus to the offending box, and exits,
	''' leaving the form open; only a fully valid entry reaches the save and close below.
	''' </summary>
	Private Sub CmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lnkSubmit.Click
		If pnlKey.Visible = True Then
			' Each key part must have at least four characters after trimming; an empty or short
			' part in any box blocks submission.
			If Len(Trim(txtKey1.Text)) < 4 Or Len(Trim(txtKey2.Text)) < 4 Or Len(Trim(txtKey3.Text)) < 4 Then
				ShowMessage("CD Key not entered", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)

				Exit Sub
			End If
		End If
		If Len(Trim(txtFName.Text)) = 0 Then
			ShowMessage("First name cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtFName.Focus()
			Exit Sub
		End If
		If Len(Trim(txtLName.Text)) = 0 Then
			ShowMessage("Last name cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtLName.Focus()
			Exit Sub
		End If
		If Len(Trim(txtDesignation.Text)) = 0 Then
			ShowMessage("Designation cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtDesignation.Focus()
			Exit Sub
		End If
		If Len(Trim(txtCompName.Text)) = 0 Then
			ShowMessage("Company name cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtCompName.Focus()
			Exit Sub
		End If
		If Len(Trim(txtFlat.Text)) = 0 Then
			ShowMessage("Flat/Door No. cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtFlat.Focus()
			Exit Sub
		End If
		If Len(Trim(txtStreet.Text)) = 0 Then
			ShowMessage("Street/Road No. cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtStreet.Focus()
			Exit Sub
		End If
		If Len(Trim(txtAddress2.Text)) = 0 Then
			ShowMessage("Area/Locality cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtAddress2.Focus()
			Exit Sub
		End If
		If Len(Trim(txtCity.Text)) = 0 Then
			ShowMessage("City cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtCity.Focus()
			Exit Sub
		End If
		If Len(Trim(txtPinCode.Text)) = 0 Then
			ShowMessage("PinCode cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtPinCode.Focus()
			Exit Sub
		End If
		If Len(Trim(txtState.Text)) = 0 Then
			ShowMessage("State cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtState.Focus()
			Exit Sub
		End If
		If Len(Trim(txtCountry.Text)) = 0 Then
			ShowMessage("Country cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtCountry.Focus()
			Exit Sub
		End If
		If Len(Trim(txtBusPh.Text)) = 0 Then
			ShowMessage("Telephone cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtBusPh.Focus()
			Exit Sub
		End If

		If Len(Trim(txtmobph.Text)) = 0 Then
			ShowMessage("Mobile phone cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtmobph.Focus()
			Exit Sub
		End If


		If Len(Trim(txtEMail.Text)) = 0 Then
			ShowMessage("Email cannot be blank.", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtEMail.Focus()
			Exit Sub
		End If

		If Not VarifyEMailID(Trim(Me.txtEMail.Text), 255, True) Then
			ShowMessage("Invalid EMailID", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtEMail.Focus()
			Exit Sub
		End If
		' The dates are optional: a blank box passes, but non-blank text must give a non-empty
		' result from DateinSQLFormat. The update later converts these same boxes, so it relies on
		' this check.
		If txtannivers.Text.Trim.Length <> 0 And DateinSQLFormat(txtannivers.Text) = "" Then
			ShowMessage("Invalid Anniversary", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtannivers.Focus()
			Exit Sub
		End If
		If txtdob.Text.Trim.Length <> 0 And DateinSQLFormat(txtdob.Text) = "" Then
			ShowMessage("Invalid Date Of Birth", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
			Me.txtdob.Focus()
			Exit Sub
		End If

		Try

		Catch ex As Exception
		End Try
		' The key parts are trimmed, upper-cased and have one character replaced by "0" using a
		' binary compare. The cleaned text is written back to the boxes because the stored-key
		' match rebuilds the key from them.
		txtKey1.Text = Replace(Trim(UCase(txtKey1.Text)), "�", "0", 1, -1, CompareMethod.Binary)
		txtKey2.Text = Replace(Trim(UCase(txtKey2.Text)), "�", "0", 1, -1, CompareMethod.Binary)
		txtKey3.Text = Replace(Trim(UCase(txtKey3.Text)), "�", "0", 1, -1, CompareMethod.Binary)
		' The parts are joined with hyphens, e.g. "AB12", "CD34" and "EF56" give "AB12-CD34-EF56".
		' This happens even when the key panel is hidden, so empty boxes produce "--".
		sCDKey = txtKey1.Text & "-" & txtKey2.Text & "-" & txtKey3.Text

		Dim sKey As String = sCDKey
		If pnlKey.Visible = True Then
			' A False result from DecodeSftKey stops the save silently, without a message here.
			If DecodeSftKey(sKey, ScKey, AcKey, CfKey) = False Then Exit Sub
		End If


		' USADDRESS1 takes the landmark box (txtAddress1). The flat, street and mobile values are
		' not copied to these shared fields.
		uSfNAME = txtFName.Text
		USLASTNAME = txtLName.Text
		USDESIGNATION = txtDesignation.Text
		USCOMPANYNAME = txtCompName.Text
		USADDRESS1 = txtAddress1.Text
		USADDRESS2 = txtAddress2.Text
		USCITY = txtCity.Text
		USPINCODE = txtPinCode.Text
		USSTATE = txtState.Text
		USCOUNTRY = txtCountry.Text
		USTELEPHONE = txtBusPh.Text
		USFAX = txtFax.Text
		USEMAIL = txtEMail.Text

		Dim dr As OleDbDataAdapter
		Dim ds As New DataSet
		Try

			If conn.State = ConnectionState.Closed Then conn.Open()
			dr = New OleDbDataAdapter("SELECT *  FROM UserRegistrationInfo", conn)
			dr.Fill(ds)

			' The table is loaded into memory and the connection is released before deciding
			' whether to update or insert.
			close_connect(False)

			' Only the first row is examined. Stripping hyphens rejects a stored key such as "--",
			' which becomes empty and falls through to an insert. Under Option Compare Text, the
			' equality test ignores case.
			If ds.Tables(0).Rows.Count <= 0 Then
				Call InsertRecords()
			ElseIf Len(Replace(Trim("" & ds.Tables(0).Rows(0)("CDKey")), "-", "")) > 0 And Trim(("" & ds.Tables(0).Rows(0)("CDKey"))) = Trim(txtKey1.Text & "-" & txtKey2.Text & "-" & txtKey3.Text) Then
				If conn.State = ConnectionState.Closed Then conn.Open()
				Dim cmd As New OleDbCommand
				cmd.Connection = conn
				' OleDb binds "?" placeholders by position, so the AddWithValue calls must follow
				' the same order as the SET list. The anniversary and birth placeholders appear
				' under the same blank tests as their parameters below, keeping the counts
				' aligned. SerialKey and ActKey are set to a single space. The statement has no
				' WHERE clause, so it writes to every row in the table.
				cmd.CommandText = "Update UserRegistrationInfo Set " & "[CDKey]=?," & "[SerialKey]=' '," & "[ActKey]=' '," & "[EMail]=?," & "[Salutation]=?," & "[FName]=?," & "[LName]=?," & "[Designation]=?," & "[CompName]=?," & "[flat]=?," & "[street]=?," & "[landmark]=?," & "[area]=?," & "[City]=?," & "[State]=?," & "[PinCode]=?," & "[Country]=?," & "[STDCode]=?," & "[ISDCode]=?," & "[busphone]=?," & "[mobphone]=?," & "[Fax]=?" & If(txtannivers.Text.Trim.Length = 0, "", ",[aniversary]=?") & If(txtdob.Text.Trim.Length = 0, "", ",[birth]=?") & ", [produp]=?"
				cmd.Parameters.AddWithValue("CDKey", sCDKey)
				cmd.Parameters.AddWithValue("EMail", Trim(txtEMail.Text))
				cmd.Parameters.AddWithValue("Salutation", Trim(txtSalutation.Text))
				cmd.Parameters.AddWithValue("FName", Trim(txtFName.Text))
				cmd.Parameters.AddWithValue("LName", Trim(txtLName.Text))
				cmd.Parameters.AddWithValue("Designation", Trim(txtDesignation.Text))
				cmd.Parameters.AddWithValue("CompName", Trim(txtCompName.Text))
				cmd.Parameters.AddWithValue("flat", Trim(txtFlat.Text))
				cmd.Parameters.AddWithValue("street", Trim(txtStreet.Text))
				cmd.Parameters.AddWithValue("landmark", Trim(txtAddress1.Text))
				cmd.Parameters.AddWithValue("area", Trim(txtAddress2.Text))
				cmd.Parameters.AddWithValue("City", Trim(txtCity.Text))
				cmd.Parameters.AddWithValue("State", Trim(txtState.Text))
				cmd.Parameters.AddWithValue("PinCode", Trim(txtPinCode.Text))
				cmd.Parameters.AddWithValue("Country", Trim(txtCountry.Text))
				cmd.Parameters.AddWithValue("STDCode", Trim(txtstd.Text))
				cmd.Parameters.AddWithValue("ISDCode", Trim(txtisd.Text))
				cmd.Parameters.AddWithValue("busphone", Trim(txtBusPh.Text))
				cmd.Parameters.AddWithValue("mobphone", Trim(txtmobph.Text))
				cmd.Parameters.AddWithValue("Fax", Trim(txtFax.Text))
				If txtannivers.Text.Trim.Length <> 0 Then cmd.Parameters.AddWithValue("aniversary", DateValue(DateinSQLFormat(txtannivers.Text)))
				If txtdob.Text.Trim.Length <> 0 Then cmd.Parameters.AddWithValue("birth", DateValue(DateinSQLFormat(txtdob.Text)))
				' The produp column receives the checkbox state as a Boolean.
				cmd.Parameters.AddWithValue("produp", chkup.Checked)
				cmd.ExecuteNonQuery()
				cmd.Dispose()

			Else
				Call InsertRecords()
			End If
		Catch ex As Exception
		Finally
			' Any exception from the read, update or insert is discarded here. After the
			' connection is closed, the form still closes with OK.
			If conn.State = ConnectionState.Open Then conn.Close()
		End Try


		' The OK result tells the caller that validation passed and a save was attempted.
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
End Class

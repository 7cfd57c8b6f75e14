' Replaces the contents of the UserRegistrationInfo table with one row built from the form's
' fields. It uses the shared connection conn, opening it if closed, then deletes every row and
' inserts the new one.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports System.Data.OleDb
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Enumerations

Partial Class CyleVan_FrmUserRegistration
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub InsertRecords()
        'This function inserts/updates all values entered in the form
        Try
            ' The connection is left open afterwards, so later callers find it already open.
            If conn.State = ConnectionState.Closed Then
                conn.Open()
            End If
            Dim objCommand As New OleDbCommand
            With objCommand
                .Connection = conn

                'Delete the records from the table
                .CommandText = "Delete from UserRegistrationInfo"
                ' Clearing the table first means a successful save leaves only the newly inserted
                ' row.
                .ExecuteNonQuery()

                'Insert the new record in the table
                .CommandText = "INSERT INTO UserRegistrationInfo([CDKey],[SerialKey],[ActKey],[EMail],[Salutation],[FName],[LName],[Designation],[CompName],[flat],[street],[landmark],[area],[City],[State],[PinCode],[Country],[STDCode],[ISDCode],[busphone],[mobphone],[Fax]" & IIf(txtannivers.Text.Trim.Length = 0, "", ",[aniversary]") & IIf(txtdob.Text.Trim.Length = 0, "", ",[birth]") & ",[produp]) VALUES(?,' ',' ',?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?" & If(txtannivers.Text.Trim.Length = 0, "", ",'" & Format(DateValue(DateinSQLFormat(txtannivers.Text)), "dd/MMM/yyyy") & "'") & If(txtdob.Text.Trim.Length = 0, "", ",'" & Format(DateValue(DateinSQLFormat(txtdob.Text)), "dd/MMM/yyyy") & "'") & "," & chkup.Checked & ")"
                ' OLE DB binds ? placeholders by position, not by name, so these calls must follow
                ' the column order. Appending "" turns a Nothing key into an empty string.
                .Parameters.AddWithValue("@CDKey", sCDKey & "")
                .Parameters.AddWithValue("@EMail", Trim(txtEMail.Text))
                .Parameters.AddWithValue("@Salutation", Trim(txtSalutation.Text))
                .Parameters.AddWithValue("@FName", Trim(txtFName.Text))
                .Parameters.AddWithValue("@LName", Trim(txtLName.Text))
                .Parameters.AddWithValue("@Designation", Trim(txtDesignation.Text))
                .Parameters.AddWithValue("@CompName", Trim(txtCompName.Text))
                .Parameters.AddWithValue("@flat", Trim(txtFlat.Text))
                .Parameters.AddWithValue("@street", Trim(txtStreet.Text))
                .Parameters.AddWithValue("@landmark", Trim(txtAddress1.Text))
                .Parameters.AddWithValue("@area", Trim(txtAddress2.Text))
                .Parameters.AddWithValue("@City", Trim(txtCity.Text))
                .Parameters.AddWithValue("@State", Trim(txtState.Text))
                .Parameters.AddWithValue("@PinCode", Trim(txtPinCode.Text))
                .Parameters.AddWithValue("@Country", Trim(txtCountry.Text))
                .Parameters.AddWithValue("@STDCode", Trim(txtstd.Text))
                .Parameters.AddWithValue("@ISDCode", Trim(txtisd.Text))
                .Parameters.AddWithValue("@busphone", Trim(txtBusPh.Text))
                .Parameters.AddWithValue("@mobphone", Trim(txtmobph.Text))
                .Parameters.AddWithValue("@Fax", Trim(txtFax.Text))
                .ExecuteNonQuery()
            End With
            ' Only the command is released here; conn stays open.
            objCommand.Dispose()
        Catch ex As Exception
        End Try
    End Sub
End Class

' Registration form logic that checks the user's entries and stores them as the single row of the
' local UserRegistrationInfo table. Key handlers limit the PIN, business phone and fax boxes to
' digits and move focus between the three key boxes. The two Validating handlers rewrite date text
' as dd/MM/yyyy through GetDate. internetNOtWorking later reads that text back through
' DateinSQLFormat, which also relies on GetDate. All database work goes through the shared
' connection conn.
Option Compare Text

Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports DataAccessLayer.ClsDLDataManager

Partial Friend Class CyleVan_FrmUserRegistration
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True only if every check passes. The empty and too-long cases fail without a
    ''' message, while each later failure shows a message first. An empty value counts as valid only
    ''' when IsRequired is False.
    ''' </summary>
    Public Function VarifyEMailID(ByVal Value As String, Optional ByVal MaxLength As Integer = 255, Optional ByVal IsRequired As Boolean = True) As Boolean
        Dim Position, LastDot As Integer


        ' First, deal with the simplest case: The value is nothing.
        If (Value Is Nothing) OrElse (Value.Length = 0) Then Return Not IsRequired

        ' If the string is too big, exit immediately as well.
        If Value.Length > MaxLength Then Return False

        ' Check for prohibited characters.
        ' Do this before splitting the e-mail address into username and
        ' domain, 'cos the "@" is allowed only once.
        If Not Regex.IsMatch(Value, "^[-A-Za-z0-9_@.]+$") Then
            ' The pattern is anchored at both ends, so a single space or other symbol anywhere
            ' rejects the whole value.
            ShowMessage(" Invalid character in the E-Mail ID. Only(A-Z,a-z,_,0-9,@,.)is valid. ", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End If

        ' Check the position of the @ symbol.
        Position = Value.IndexOf("@"c)

        ' The @ can't be the first character, and there
        ' must be at least three characters after the @.
        If (Position <= 0) Or (Position >= Value.Length - 3) Then
            ShowMessage("Enter valid E-Mail ID", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End If

        ' Look for a second @ symbol.
        If Value.IndexOf("@"c, Position + 1) >= 0 Then
            ShowMessage("Enter valid E-Mail ID", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End If

        ' Look for at least one dot, with at least
        ' one character between the @ and the last dot.
        LastDot = Value.LastIndexOf("."c)

        If (LastDot < 0) Or (LastDot <= Position + 1) Then
            ShowMessage("Enter valid E-Mail ID", MessageBoxButtons.OK, ApplicationName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End If

        ' Reached only when there is exactly one @, no earlier than the second character, and a
        ' dot at least two places after it.
        Return True
    End Function


    ''' <summary>
    ''' Replaces the whole table contents with one row built from the form. It runs the DELETE and
    ''' then the INSERT on the same open connection.
    ''' </summary>
    Sub internetNOtWorking()

        ' The connection is opened only when closed and is left open afterwards for other callers.
        If conn.State = ConnectionState.Closed Then conn.Open()
        Dim commd As New OleDb.OleDbCommand
        With commd
            .Connection = conn

            ' Clearing first keeps the table to one registration row.
            .CommandText = "DELETE from UserRegistrationInfo"
            .ExecuteNonQuery()
            ' The aniversary and birth columns, and their values, are added under the same
            ' empty-text tests, so the column and value counts stay equal. Every text value has
            ' its single quotes doubled. SerialKey and ActKey get a single space. The produp value
            ' is the Boolean concatenated as text.
            .CommandText = "INSERT INTO UserRegistrationInfo([CDKey],[SerialKey],[ActKey],[EMail],[Salutation],[FName],[LName],[Designation],[CompName],[flat],[street],[landmark],[area],[City]," _
                       & "[State],[PinCode],[Country],[STDCode],[ISDCode],[busphone],[mobphone],[Fax]" & IIf(txtannivers.Text.Trim.Length = 0, "", ",[aniversary]") & "" _
                       & IIf(txtdob.Text.Trim.Length = 0, "", ",[birth]") & ",[produp]) VALUES('" & Replace(sCDKey, "'", "''") & "',' ',' ','" & Replace(Trim(txtEMail.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtSalutation.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtFName.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtLName.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtDesignation.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtCompName.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtFlat.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtStreet.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtAddress1.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtAddress2.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtCity.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtState.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtPinCode.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtCountry.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtstd.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtisd.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtBusPh.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtmobph.Text), "'", "''") & "'," _
                       & "'" & Replace(Trim(txtFax.Text), "'", "''") & "'" _
                       & "" & IIf(txtannivers.Text.Trim.Length = 0, "", ",'" & Format(DateValue(DateinSQLFormat(txtannivers.Text)), "dd/MMM/yyyy") & "'") & "" _
                       & IIf(txtdob.Text.Trim.Length = 0, "", ",'" & Format(DateValue(DateinSQLFormat(txtdob.Text)), "dd/MMM/yyyy") & "'") & "" _
                       & "," & chkup.Checked & ")"
            .ExecuteNonQuery()

        End With
        ' Disposes only the command; conn stays open.
        commd.Dispose()
    End Sub

    ''' <summary>
    ''' Moves focus to the next box once four or more characters are in this key box.
    ''' </summary>
    Private Sub txtKey1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKey1.TextChanged
        If Len(txtKey1.Text) > 3 Then txtKey2.Focus()
    End Sub

    ''' <summary>
    ''' Moves forward at four characters and back to txtKey1 when the box is emptied, so backspacing
    ''' walks through the key boxes.
    ''' </summary>
    Private Sub txtKey2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKey2.TextChanged
        If Len(txtKey2.Text) > 3 Then txtKey3.Focus()
        If Len(txtKey2.Text) < 1 Then txtKey1.Focus()
    End Sub
    Private Sub txtKey3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKey3.TextChanged
        If Len(txtKey3.Text) < 1 Then txtKey2.Focus()
    End Sub

    ''' <summary>
    ''' Character code 8 is backspace, which is let through so entries can still be deleted. Any
    ''' other non-digit key is swallowed by setting Handled.
    ''' </summary>
    Private Sub txtPinCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPinCode.KeyPress
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
            ShowMessage("Only allow numeric value!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Attached only to txtBusPh, despite the method name.
    ''' </summary>
    Private Sub txtTelephone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBusPh.KeyPress
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
            ShowMessage("Only allow numeric value!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub
    Private Sub txtFax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFax.KeyPress
        If Not IsNumeric(e.KeyChar) And Asc(e.KeyChar) <> 8 Then
            e.Handled = True
            ShowMessage("Only allow numeric value!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Leaves e.Cancel unset, so bad input is cleared rather than keeping focus in the box.
    ''' </summary>
    Private Sub txtannivers_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtannivers.Validating
        If txtannivers.Text = "" Then Exit Sub
        Try
            txtannivers.Text = Convert.ToDateTime(GetDate(txtannivers.Text)).ToString("dd/MM/yyyy")
        Catch ex As Exception
            txtannivers.Text = ""
            'FORMAT ERR
        End Try
    End Sub

    ''' <summary>
    ''' Reorders GetDate's result by fixed positions: "05/Mar/2020" becomes "2020Mar05". An empty
    ''' result or any exception gives "".
    ''' </summary>
    Public Function DateinSQLFormat(ByVal dt As String) As String
        Try
            dt = GetDate(dt)
            If dt <> "" Then
                ' Assumes GetDate returned the 11-character dd/MMM/yyyy shape.
                dt = dt.Substring(7, 4) + dt.Substring(3, 3) + dt.Substring(0, 2)
                Return dt
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Returns "" for fewer than three parts, an unparsable date, a changed day, or a year before
    ''' 1900.
    ''' </summary>
    Private Function GetDate(ByVal strDate As String) As String
        'to convert dates returned as dd-MM-yyyy etc to dd/MMM/yyyy format
        Dim strDtArr() As String = {}
        ' When several separators occur, the later checks override: "/" wins over "-", which wins
        ' over ".".
        If strDate.Contains(".") Then strDtArr = strDate.Split(CChar("."))
        If strDate.Contains("-") Then
            strDtArr = strDate.Split(CChar("-"))
        End If
        If strDate.Contains("/") Then
            strDtArr = strDate.Split(CChar("/"))
        End If
        If strDtArr.Length < 3 Then Return ""
        Dim strMth As String = "JAN FEB MAR APR MAY JUN JUL AUG SEP OCT NOV DEC"
        ' A typed month name, such as "mar", is kept as it was entered.
        If strMth.Contains(strDtArr(1).ToUpper) Then
            strMth = strDtArr(1)
        Else
            ' This conversion sits outside the Try. A non-numeric month that is not found in the
            ' list throws to the caller, and both callers catch it. A number outside 1 to 12
            ' leaves strMth holding the whole list, so the parse below fails and the function
            ' returns "".
            Select Case Convert.ToInt16(strDtArr(1))
                Case 1
                    strMth = "Jan"
                Case 2
                    strMth = "Feb"
                Case 3
                    strMth = "Mar"
                Case 4
                    strMth = "Apr"
                Case 5
                    strMth = "May"
                Case 6
                    strMth = "Jun"
                Case 7
                    strMth = "Jul"
                Case 8
                    strMth = "Aug"
                Case 9
                    strMth = "Sep"
                Case 10
                    strMth = "Oct"
                Case 11
                    strMth = "Nov"
                Case 12
                    strMth = "Dec"
            End Select
        End If

        ' "05-03-2020" becomes "05/Mar/2020" here.
        strDate = strDtArr(0) & "/" & strMth & "/" & strDtArr(2)
        Try
            strDate = Convert.ToDateTime(strDate).ToString("dd/MMM/yyyy")
            ' Rejects the date when the parsed day differs from the day as typed.
            If Convert.ToInt16(strDtArr(0)) <> Convert.ToInt16(strDate.Substring(0, 2)) Then
                Return ""
            End If
            ' Characters 7 to 10 hold the year in the dd/MMM/yyyy result.
            If Val(strDate.Substring(7, 4)) < 1900 Then strDate = ""
            Return strDate
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Works the same way as the anniversary handler: valid text is normalised to dd/MM/yyyy, and
    ''' anything GetDate cannot handle is cleared.
    ''' </summary>
    Private Sub txtdob_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtdob.Validating
        If txtdob.Text = "" Then Exit Sub
        Try
            txtdob.Text = Convert.ToDateTime(GetDate(txtdob.Text)).ToString("dd/MM/yyyy")
        Catch ex As Exception
            txtdob.Text = ""
            'FORMAT ERR
        End Try
    End Sub
End Class

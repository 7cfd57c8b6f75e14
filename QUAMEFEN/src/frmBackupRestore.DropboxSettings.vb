' Provides helpers for the backup-and-restore form: converting loaded table values to a target
' schema's column types, logging OleDb update parameters, suppressing context menus on the grids,
' and saving and loading cloud account credentials. The credentials live in DrpDetails.Xml in the
' startup folder, under a DrpAccount root with uID, Pwd and RemMe elements. SaveDrpData writes
' that file on each toggle of ChkRemember, and DefaultValues reads it back into the text boxes.
' The password is stored as Base64 of data protected with the Windows data protection API for the
' current user. Option Compare Text makes string comparisons here, such as the "NA" tag checks and
' the Select Case on element names, ignore case.
Option Compare Text

Imports System.Xml
Imports System.Security.Cryptography
Imports System.Text

Partial Class frmBackupRestore
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' For every destination column that also exists in the source, each non-null source value is
    ''' converted with Convert to the destination column's type. The result is then stored back into
    ''' the source row, where it takes the source column's own DataType. Only Boolean, Integer,
    ''' Long, Double, Decimal and DateTime columns are converted; other types are left as they are.
    ''' A value that fails to convert is logged to debug output, and the loop moves on to the next
    ''' row.
    ''' </summary>
    Private Sub FixDataTypes(ByRef sourceTable As DataTable, ByVal destSchema As DataTable)
        For Each destCol As DataColumn In destSchema.Columns
            If Not sourceTable.Columns.Contains(destCol.ColumnName) Then
                Continue For
            End If
            For Each row As DataRow In sourceTable.Rows
                If row.IsNull(destCol.ColumnName) Then
                    Continue For
                End If
                Try
                    Dim val As Object = row(destCol.ColumnName)
                    Dim colType As Type = destCol.DataType
                    Select Case colType
                        Case GetType(Boolean)
                            ' Booleans change only when the value is a string: "yes" or "1"
                            ' becomes True, "n" or "0" becomes False, and any other text stays
                            ' unchanged.
                            If TypeOf val Is String Then
                                Dim strVal As String = val.ToString().Trim().ToUpper()
                                Select Case strVal
                                    Case "TRUE", "YES", "Y", "1"
                                        row(destCol.ColumnName) = True
                                    Case "FALSE", "NO", "N", "0"
                                        row(destCol.ColumnName) = False
                                End Select
                            End If
                        Case GetType(Integer)
                            ' Convert.ToInt32 rounds a fraction to the nearest even number (2.5
                            ' gives 2) and throws OverflowException outside the Int32 range, which
                            ' the Catch below logs.
                            row(destCol.ColumnName) = Convert.ToInt32(val)
                        Case GetType(Long)
                            row(destCol.ColumnName) = Convert.ToInt64(val)
                        Case GetType(Double)
                            row(destCol.ColumnName) = Convert.ToDouble(val)
                        Case GetType(Decimal)
                            row(destCol.ColumnName) = Convert.ToDecimal(val)
                        Case GetType(DateTime)
                            row(destCol.ColumnName) = Convert.ToDateTime(val)
                    End Select
                Catch ex As Exception
                    Debug.WriteLine("Column: " & destCol.ColumnName & ", Value: " & row(destCol.ColumnName).ToString() & ", Error: " & ex.Message)
                End Try
            Next
        Next
    End Sub

    ''' <summary>
    ''' Writes each parameter of the command about to run as "name = value (type)" and never changes
    ''' the command. Only Nothing prints as NULL, so a DBNull value prints as empty text. It runs
    ''' only where it is attached to an adapter's RowUpdating event.
    ''' </summary>
    Private Sub HandlerRowUpdating(ByVal sender As Object, ByVal e As System.Data.OleDb.OleDbRowUpdatingEventArgs)
        For Each p As System.Data.OleDb.OleDbParameter In e.Command.Parameters
            Debug.WriteLine(p.ParameterName & " = " & If(p.Value Is Nothing, "NULL", p.Value.ToString()) & " (" & p.DbType.ToString() & ")")
        Next
    End Sub

    Private Sub CommandBarButton7_Click(sender As Object, e As EventArgs) Handles CommandBarButton7.Click
        RestoreNow()
    End Sub

    Private Sub DgvBack_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvBack.ContextMenuOpening
        ' Cancelling only for row-header cells removes the header's menu and keeps the default
        ' grid menus elsewhere.
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DgvRes_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvRes.ContextMenuOpening, DgvResTDS.ContextMenuOpening, DgvResMDB.ContextMenuOpening
        ' One handler serves all three restore grids.
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Every toggle of the box rewrites the credentials file, unless the user confirms clearing it.
    ''' </summary>
    Private Sub ChkRemember_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles ChkRemember.ToggleStateChanged
        SaveDrpData()
    End Sub

    ''' <summary>
    ''' Writes the user ID, protected password and remember flag to the credentials file. When the
    ''' box is unchecked and the user confirms, it deletes the file and stops instead.
    ''' </summary>
    Private Sub SaveDrpData()
        If Not ChkRemember.Checked Then
            If ShowMessage("This will clear your fropbox credentials. Do you want to continue?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes Then
                If System.IO.File.Exists(Application.StartupPath & "\DrpDetails.Xml") Then
                    System.IO.File.Delete(Application.StartupPath & "\DrpDetails.Xml")
                End If
                Exit Sub
            End If
            ' Setting Checked back to True changes the toggle state, which raises
            ' ToggleStateChanged and runs this method again. The file is therefore written again
            ' when the user answered No.
            ChkRemember.Checked = True
        End If
        Dim xmlDoc As New XmlDocument()
        Dim rootElem As XmlElement = xmlDoc.CreateElement("DrpAccount")
        xmlDoc.AppendChild(rootElem)
        Dim uidElem As XmlElement = xmlDoc.CreateElement("uID")
        uidElem.InnerText = txtUid.Text
        rootElem.AppendChild(uidElem)
        Dim pwdElem As XmlElement = xmlDoc.CreateElement("Pwd")
        pwdElem.InnerText = ProtectPwd(txtPwd.Text)
        rootElem.AppendChild(pwdElem)
        Dim remElem As XmlElement = xmlDoc.CreateElement("RemMe")
        ' RemMe is "1" when the box is checked and "0" otherwise; DefaultValues treats anything
        ' other than "1" as not remembered.
        remElem.InnerText = CStr(IIf(ChkRemember.Checked, "1", "0"))
        rootElem.AppendChild(remElem)
        ' Any existing file is removed first, then the new document is saved in its place.
        If System.IO.File.Exists(Application.StartupPath & "\DrpDetails.Xml") Then
            System.IO.File.Delete(Application.StartupPath & "\DrpDetails.Xml")
        End If
        xmlDoc.Save(Application.StartupPath & "\DrpDetails.Xml")
        xmlDoc = Nothing
    End Sub

    Private Shared Function ProtectPwd(ByVal plain As String) As String
        ' An empty or Nothing password is stored as an empty Pwd element, and UnprotectPwd returns
        ' empty text for it in turn.
        If String.IsNullOrEmpty(plain) Then Return ""
        ' The bytes are protected for the current Windows user with no extra entropy, so only that
        ' user's account can unprotect them.
        Dim data As Byte() = ProtectedData.Protect(Encoding.UTF8.GetBytes(plain), Nothing, DataProtectionScope.CurrentUser)
        Return Convert.ToBase64String(data)
    End Function

    Private Shared Function UnprotectPwd(ByVal stored As String) As String
        If String.IsNullOrEmpty(stored) Then Return ""
        Try
            ' Text that is not Base64 raises FormatException and data that cannot be unprotected
            ' raises CryptographicException. Both cases return the stored text unchanged, so a
            ' plain-text Pwd value comes back as is.
            Dim data As Byte() = ProtectedData.Unprotect(Convert.FromBase64String(stored), Nothing, DataProtectionScope.CurrentUser)
            Return Encoding.UTF8.GetString(data)
        Catch ex As FormatException
            Return stored
        Catch ex As CryptographicException
            Return stored
        End Try
    End Function

    Private Sub ChkShowPwd_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles ChkShowPwd.ToggleStateChanged
        If ChkShowPwd.Checked Then
            ' ChrW(0) removes the mask so the password shows as typed; unchecking restores the
            ' asterisk.
            txtPwd.PasswordChar = ChrW(0)
        Else
            txtPwd.PasswordChar = "*"c
        End If
    End Sub

    Private Sub ChkDrop_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles ChkDrop.ToggleStateChanged
        If ChkDrop.Checked Then
            ' The group is shown or hidden only while the checkbox's Tag is "NA"; with any other
            ' tag, the toggle changes nothing here.
            If ChkDrop.Tag.ToString() = "NA" Then
                GrpDrop.Visible = True
            End If
        Else
            If ChkDrop.Tag.ToString() = "NA" Then
                GrpDrop.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the credentials file if present and fills the user ID and password only when RemMe is
    ''' "1"; otherwise the fields keep their current values. Elements are matched by local name in
    ''' any order. A missing element leaves uid or pwd empty and remember False.
    ''' </summary>
    Private Sub DefaultValues()
        Dim xmlDoc As New XmlDocument()
        Dim rootElem As XmlElement
        Dim uid As String, pwd As String
        Dim remember As Boolean
        If System.IO.File.Exists(Application.StartupPath & "\DrpDetails.Xml") Then
            xmlDoc.Load(Application.StartupPath & "\DrpDetails.Xml")
            uid = ""
            pwd = ""
            rootElem = xmlDoc.DocumentElement
            For Each node As XmlNode In rootElem.ChildNodes
                Select Case node.LocalName.ToString()
                    Case "uID"
                        uid = node.InnerText.ToString()
                    Case "Pwd"
                        pwd = UnprotectPwd(node.InnerText.ToString())
                    Case "RemMe"
                        If node.InnerText.ToString() = "1" Then
                            remember = True
                        Else
                            remember = False
                        End If
                End Select
            Next
            If remember Then
                txtUid.Text = uid
                txtPwd.Text = pwd
                ' If the box was unchecked, setting it raises ToggleStateChanged, which runs
                ' SaveDrpData and writes the file again from the values just filled in.
                ChkRemember.Checked = True
            End If
        End If
        xmlDoc = Nothing
    End Sub
End Class

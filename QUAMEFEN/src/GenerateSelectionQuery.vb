Namespace WindowsControlLibrary1
    ''' <summary>
    ''' Search strip used by the list screens: the user picks a field (ShowName of the table given to
    ''' InitControl), an operator and a value; GenerateQuery returns the matching condition on the
    ''' field's ActualField (without WHERE/AND), or "" when no field or value is given.
    ''' dType "N" fields are compared as numbers, every other type as text.
    ''' </summary>
    Public Class GenerateSelectionQuery
        Inherits System.Windows.Forms.UserControl

        Private ReadOnly CmbField As New ComboBox
        Private ReadOnly CmbOperator As New ComboBox
        Private ReadOnly TxtValue As New TextBox
        Private dtFields As DataTable
        Private sFormName As String = ""

        Public Sub New()
            Dim lbl As New Label With {.Text = "Find by", .AutoSize = True, .Location = New Point(3, 8)}
            CmbField.DropDownStyle = ComboBoxStyle.DropDownList
            CmbField.SetBounds(60, 4, 180, 21)
            CmbOperator.DropDownStyle = ComboBoxStyle.DropDownList
            CmbOperator.SetBounds(246, 4, 110, 21)
            TxtValue.SetBounds(362, 4, 220, 21)
            CmbField.Name = "CmbField" : CmbOperator.Name = "CmbOperator" : TxtValue.Name = "TxtValue"
            Controls.AddRange(New Control() {lbl, CmbField, CmbOperator, TxtValue})
            Size = New Size(600, 30)
            AddHandler CmbField.SelectedIndexChanged, AddressOf CmbField_SelectedIndexChanged
        End Sub

        ''' <summary>Fills the field list from a table with columns ShowName, ActualField, dType.</summary>
        Public Sub InitControl(ByVal dt As DataTable, ByVal FormName As String)
            dtFields = dt
            sFormName = FormName
            CmbField.Items.Clear()
            For Each r As DataRow In dt.Rows
                CmbField.Items.Add(Convert.ToString(r("ShowName")))
            Next
            If CmbField.Items.Count > 0 Then CmbField.SelectedIndex = 0
        End Sub

        Private Function FieldType() As String
            If dtFields Is Nothing OrElse CmbField.SelectedIndex < 0 Then Return ""
            Return Convert.ToString(dtFields.Rows(CmbField.SelectedIndex)("dType")).Trim.ToUpper
        End Function

        Private Sub CmbField_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            CmbOperator.Items.Clear()
            If FieldType() = "N" Then
                CmbOperator.Items.AddRange(New Object() {"=", "<>", ">", ">=", "<", "<="})
            Else
                CmbOperator.Items.AddRange(New Object() {"Contains", "Starts With", "Ends With", "Equal To", "Not Equal To"})
            End If
            CmbOperator.SelectedIndex = 0
        End Sub

        ''' <summary>The condition for the current selection, e.g. d.FirstName Like '%RAM%'.</summary>
        Public Function GenerateQuery() As String
            If dtFields Is Nothing OrElse CmbField.SelectedIndex < 0 OrElse TxtValue.Text.Trim = "" Then Return ""
            Dim sField As String = Convert.ToString(dtFields.Rows(CmbField.SelectedIndex)("ActualField"))
            Dim sValue As String = TxtValue.Text.Trim
            If FieldType() = "N" Then
                Return sField & " " & CmbOperator.Text & " " & Val(sValue).ToString(Globalization.CultureInfo.InvariantCulture)
            End If
            sValue = sValue.Replace("'", "''")
            Select Case CmbOperator.Text
                Case "Starts With" : Return sField & " Like '" & sValue & "%'"
                Case "Ends With" : Return sField & " Like '%" & sValue & "'"
                Case "Equal To" : Return sField & " = '" & sValue & "'"
                Case "Not Equal To" : Return sField & " <> '" & sValue & "'"
                Case Else : Return sField & " Like '%" & sValue & "%'"
            End Select
        End Function
    End Class
End Namespace

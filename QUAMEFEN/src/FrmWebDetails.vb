''' <summary>
''' Walks an embedded browser through a multi-page lookup as a small state machine. Each
''' DocumentCompleted event runs the step chosen by DocType, and each step sets the next DocType
''' before it triggers navigation. The steps are: fill TAN and PRN and submit, open the second link
''' unless no records are found, open the link at iLink, then show each TD cell's text with its
''' index. A 404 page title or a no-records page closes the form, and TanNo, PrnNo and iLink must be
''' set before the form is shown.
''' </summary>
Public Class FrmWebDetails
    ''' <summary>
    ''' -1 means no page has been requested yet, so completion events before LoadMainPage run no
    ''' step.
    ''' </summary>
    Dim DocType As Integer = -1
    Public TanNo As String
    Public PrnNo As String
    Public iCol As Integer
    Public iRow As Integer
    Public iLink As Integer

    Private Sub LoadMainPage()
        DocType = 0
        WB.Navigate("https://onlineservices.tin.nsdl.com/TIN/JSP/tds/linktoUnAuthorizedInput.jsp")
    End Sub

    Private Sub WB_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WB.DocumentCompleted
        ' Checked before the dispatch, so a missing page ends the flow at any step.
        If WB.DocumentTitle.Contains("404 Not Found") Then Me.Close() : Exit Sub
        Select Case DocType
            Case 0
                SetData()
            Case 1
                If Not WB.Document.Body.OuterText.Contains("No Records Found") Then GetData() Else Me.Close() : Exit Sub
            Case 2
                LoadDetails()
            Case 3
                LoadSubDetails()
        End Select
    End Sub

    Private Sub LoadSubDetails()
        Dim i As Integer = 0
        Dim iRow As Integer = 1
        Dgv.Rows.Clear()
        For Each element As HtmlElement In WB.Document.All
            ' i counts every element in document order, not just cells, so the shown index is the
            ' element's position in Document.All.
            If UCase(element.TagName.ToString).Contains("TD") Then ShowMessage(element.InnerText & vbNewLine & "Index : " & i, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
            i += 1
        Next
    End Sub
    Private Sub LoadDetails()
        WB.Document.Links(iLink).InvokeMember("click")
        DocType = 3
    End Sub
    Private Sub SetData()
        DocType = 1
        WB.Document.All("TAN").SetAttribute("value", TanNo.Trim)
        WB.Document.All("PRN").SetAttribute("value", PrnNo.Trim)
        ' Element 51 of the All collection is clicked as the submit control, so this depends on
        ' the page keeping its element order.
        WB.Document.All(51).InvokeMember("click")
    End Sub

    Private Sub GetData()
        DocType = 2
        WB.Document.Links(1).InvokeMember("click")
    End Sub

    Private Sub FrmWebDetails_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub FrmWebDetails_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetDgvColors(Dgv)
    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Me.Close()
    End Sub

    Private Sub FrmWebDetails_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        BtnOk.Left = (Me.Width / 2) - (BtnOk.Width / 2)
        ' Navigation starts only once the form is visible, after the caller has set the public
        ' fields.
        LoadMainPage()
    End Sub
End Class

' Runs a BIN view for the current challan screen. A modal dialog gathers the TAN, form type, AIN
' and a month range, and hands those controls to a ChallanViewBinState: Submit calls its
' RunViewBin, and each timer tick calls its ProgressTimer_Tick. After the dialog closes, the click
' handler reads an XML reply from ViewBin.txt in the startup folder and writes Matched or
' Unmatched for each challan into HeadEntryTaxDeposit2013. A separate shared routine turns HTML
' into a DataSet with regexes, and grid handlers reload or refresh on paging changes. Option
' Compare Text makes = and <> and string Select Case here case-insensitive, but String.Contains
' stays case-sensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.IO.Compression
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text.RegularExpressions
Imports QUAMEFEN.RadWizard
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.IO
Imports System.Threading
Imports System.Xml
Imports DataAccessLayer
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FrmChallanParameter
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Builds one DataTable per table element, in document order. Because the table pattern is
    ''' non-greedy, each match ends at the first closing table tag after its start. Header tables
    ''' (any "&lt;th" text) get one column per th and no rows, since the row loop only fills tables
    ''' without headers. Other tables get columns "column 1".."column N", where N is the td count of
    ''' their first tr. That first tr is skipped as data, so the second tr becomes row 0.
    ''' </summary>
    Friend Shared Function ConvertHTMLToDataList(HTML As String, Optional IsResult As Boolean = False) As DataSet
        Dim ds = New DataSet()
        Dim dt As DataTable = New DataTable()
        Dim row As DataRow
        Dim tableExpr As String = "<table[^>]*>(.*?)</table>"
        Dim columnExpr As String = "<th[^>]*>(.*?)</th>"
        Dim rowExpr As String = "<tr[^>]*>(.*?)</tr>"
        Dim rowdataExpr As String = "<td[^>]*>(.*?)</td>"
        Dim checkboxExpr As String = "<input[^>]*>"
        Dim valueExpr As String = "<.*value='(.*)'>"
        Dim isheaderAdded As Boolean = False
        Dim columndataCounter = 0, rowCounter = 0
        ' Singleline lets "." cross line breaks, so cells spanning several lines still match.
        ' IgnoreCase also accepts upper-case tags.
        Dim tableMatches As MatchCollection = Regex.Matches(HTML, tableExpr, RegexOptions.Multiline Or RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        For Each tableMatch As Match In tableMatches
            rowCounter = 0
            isheaderAdded = False
            dt = New DataTable()
            If tableMatch.Value.Contains("<th") = True Then
                isheaderAdded = True
                Dim columnMatchs As MatchCollection = Regex.Matches(tableMatch.Value, columnExpr, RegexOptions.Multiline Or RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                For Each columnMach As Match In columnMatchs
                    dt.Columns.Add(columnMach.Groups(1).ToString())
                Next
            Else
                ' Re-matches the table inside its own text, then takes the first tr, then counts
                ' its td cells. Example: a first row of 9 td cells gives columns "column 1" to
                ' "column 9".
                Dim maxColumnLength As Integer = Regex.Matches(Regex.Matches(Regex.Matches(tableMatch.Value, tableExpr, RegexOptions.Multiline Or RegexOptions.IgnoreCase Or RegexOptions.Singleline)(0).ToString(), rowExpr, RegexOptions.Multiline Or RegexOptions.IgnoreCase Or RegexOptions.Singleline)(0).ToString(), rowdataExpr, RegexOptions.Multiline Or RegexOptions.IgnoreCase Or RegexOptions.Singleline).Count
                For columnCounter As Integer = 1 To maxColumnLength
                    dt.Columns.Add("column " + columnCounter.ToString())
                Next
            End If
            Dim rowMatchs As MatchCollection = Regex.Matches(tableMatch.Value, rowExpr, RegexOptions.Multiline Or RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            For Each rowMatch As Match In rowMatchs
                ' Each row after the first adds exactly one DataRow, so rowCounter - 1 always
                ' indexes the row just added.
                If rowCounter > 0 And isheaderAdded = False Then
                    dt.Rows.Add()
                    row = dt.Rows(rowCounter - 1)
                    columndataCounter = 0
                    Dim cellMatchs As MatchCollection = Regex.Matches(rowMatch.Value, rowdataExpr, RegexOptions.Multiline Or RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                    Dim digitalSignature As MatchCollection = Regex.Matches(rowMatch.Value, checkboxExpr, RegexOptions.Multiline Or RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                    For Each columnMatch As Match In cellMatchs
                        ' A row with more td cells than the table has columns writes nothing,
                        ' leaving every field DBNull. Rows with fewer cells fill only the leading
                        ' columns.
                        If dt.Columns.Count >= cellMatchs.Count Then
                            ' For the eighth cell (index 7), when the row has at least eight input
                            ' tags, the eighth input's value attribute is prefixed with "-" to the
                            ' cell text. Example: value='X12' and text "Yes" give "X12-Yes".
                            If digitalSignature.Count > columndataCounter And columndataCounter = 7 Then
                                ' The value pattern is greedy and only matches single-quoted
                                ' values, so it captures up to the last "'>" in that tag.
                                Dim valueMatchs As MatchCollection = Regex.Matches(digitalSignature(columndataCounter).ToString(), valueExpr, RegexOptions.Multiline Or RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                                row(columndataCounter) = valueMatchs(0).Groups(1).ToString() + "-" + columnMatch.Groups(1).ToString().Trim()
                            Else
                                ' A cell holding a nested table is stored as empty text instead of
                                ' raw markup.
                                If columnMatch.Groups(1).ToString().Trim().ToLower().Contains("<table") Then
                                    row(columndataCounter) = ""
                                Else
                                    row(columndataCounter) = columnMatch.Groups(1).ToString().Trim()
                                End If
                            End If
                        End If
                        columndataCounter = columndataCounter + 1
                    Next
                End If
                rowCounter = rowCounter + 1
            Next
            ds.Tables.Add(dt)
        Next
        ' Without IsResult, the third table keeps only rows whose second column was filled. Any
        ' error is swallowed, so HTML with fewer than three tables still returns its DataSet.
        If IsResult = False Then
            Try
                ds.Tables(2).DefaultView.RowFilter = "[column 2] IS NOT NULL "
                Dim newdt As DataTable = New DataTable()
                newdt = ds.Tables(2).DefaultView.ToTable()
                ' Clear followed by Merge swaps in the filtered copy while keeping the same
                ' DataTable object and its columns.
                ds.Tables(2).Clear()
                ds.Tables(2).Merge(newdt)
            Catch ex As Exception

            End Try

        ElseIf IsResult = True Then
            Dim rowCount As Int16 = 0
            For Each rows As DataRow In ds.Tables(2).Rows
                rows(0) = Regex.Replace(rows(0), "<.*?>", "").ToString().Trim()
                If (rows(0) <> "") Then
                    If (Not IsNumeric(rows(0))) Then
                        ds.Tables(2).Rows(rowCount - 1)(8) = rows(0)
                        rows(0) = ""
                    End If
                End If
                rowCount = rowCount + 1
            Next
            Dim newdt As DataTable = New DataTable()
            ' The filter then drops the blanked continuation rows, and also rows whose column 1 is
            ' DBNull, since comparisons with null are false in a RowFilter.
            ds.Tables(2).DefaultView.RowFilter = "[column 1] <> '' "
            newdt = ds.Tables(2).DefaultView.ToTable()
            ds.Tables(2).Clear()
            ds.Tables(2).Merge(newdt)
        End If

        Return ds
    End Function
    ''' <summary>
    ''' Matches the RemoteCertificateValidationCallback signature and returns True only when the
    ''' certificate chain reported no SSL policy errors.
    ''' </summary>
    Private Function AcceptAllCertifications(sender As Object, certification As X509Certificate, chain As X509Chain, sslPolicyErrors As SslPolicyErrors) As Boolean
        Return sslPolicyErrors = SslPolicyErrors.None
    End Function
    ''' <summary>
    ''' Clears the cached tables, so the grid is rebuilt with the newly chosen page size. The combo
    ''' text is converted implicitly to pageSize.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        tables.Clear()
        BindingNavigator1.SuspendLayout()
        pageSize = ToolStripComboBox1.Text
        fillGrid()
        BindingNavigator1.ResumeLayout()
    End Sub
    Private Sub BindingSource1_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BindingSource1.PositionChanged
        RefreshGridData()
    End Sub
    ''' <summary>
    ''' Deleting ViewBin.txt first keeps a reply from an earlier run from being read as this run's
    ''' result. A failed delete is ignored, so an old file can still be read.
    ''' </summary>
    Private Sub BtnBinView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBinView.Click
        If IO.File.Exists(Application.StartupPath + "\ViewBin.txt") Then
            Try
                IO.File.Delete(Application.StartupPath + "\ViewBin.txt")
            Catch ex As Exception
            End Try
        End If
        OpenBinViewForm()
        ' Processing happens only after the modal dialog has closed, and only if the file exists
        ' and is not empty.
        If IO.File.Exists(Application.StartupPath + "\ViewBin.txt") Then
            Dim XMLrespStr As String = IO.File.ReadAllText(Application.StartupPath + "\ViewBin.txt")
            If XMLrespStr <> "" Then
                Dim datatables As DataTable = New DataTable()
                datatables = DgvOrgList.DataSource
                Dim dv As New DataView
                Dim xmlRes As New XmlDocument
                Try
                    xmlRes.LoadXml(XMLrespStr)
                    ' All ChallanDetail nodes are checked for three children before any update
                    ' runs, so one short node aborts the whole batch without writing anything.
                    For Each xmlnodes As XmlNode In xmlRes.SelectNodes("//ChallanDetail")
                        If xmlnodes.ChildNodes.Count < 3 Then Throw New XmlException("A challan detail in the response is incomplete.")
                    Next
                    For Each xmlnodes As XmlNode In xmlRes.SelectNodes("//ChallanDetail")
                        Dim ChallanNo As String = xmlnodes.ChildNodes.Item(0).InnerText
                        Dim Quarter As String = xmlnodes.ChildNodes.Item(1).InnerText
                        Dim status As String = xmlnodes.ChildNodes.Item(2).InnerText
                        Dim ind As Int32 = 0
                        ' The third child decides the status. Any text containing "not" in any
                        ' case, such as "Not Matched", becomes Unmatched/0. Every other value,
                        ' including unexpected ones, becomes Matched/1.
                        If status.ToLower.Contains("not") Then
                            status = "Unmatched"
                            ind = 0
                        Else
                            status = "Matched"
                            ind = 1
                        End If
                        ' Only the row for this organisation, challan number, financial year and
                        ' quarter is updated. Single quotes are doubled in the organisation id and
                        ' the challan number.
                        ClsDLDataManager.executequery("UPDATE HeadEntryTaxDeposit2013 SET ChallanStatus='" & status & "', challan_status_indic=" & ind & " WHERE Orgid='" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "' AND ChallanNo='" & Replace(ChallanNo, "'", "''") & "' AND FinYear='" & gCurrentFinyear & "' AND CH_Qtr='" & gCurrentQuarter & "'", True)
                    Next
                Catch ex As Exception
                    ShowMessage("The BIN view response could not be processed: " & ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, Nothing)
                End Try
                ' This also runs after a parse or update error, which stops the loop partway.
                ' Updates already executed remain.
                FrmRegular.OpenChallan(gCurrentFormCode)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Builds and shows the BIN view dialog modally. Rows are stacked 40 pixels apart, starting at
    ''' y = 20. Labels sit at x = 10 and inputs at x = 250 or beyond.
    ''' </summary>
    Private Function OpenBinViewForm() As String
        Dim binView As New RadForm()
        binView.Text = "BIN View"
        binView.Size = New Size(750, 380)
        binView.StartPosition = FormStartPosition.CenterScreen
        Dim yPos As Integer = 20
        Dim binHead As New RadLabel
        binHead.Text = "BIN View"
        binHead.Font = New Font("Arial", 12, FontStyle.Bold)
        binHead.ForeColor = Color.Red
        binHead.Location = New Point(300, yPos)
        binHead.AutoSize = True
        Dim pageHeading As RadLabel = binHead
        binView.Controls.Add(pageHeading)

        ' === TAN Label and Textbox ===
        yPos += 40
        binView.Controls.Add(CreateLabel("TAN : *", 10, yPos))
        Dim txtTan As RadTextBox = CreateTextBox(250, yPos, 100)
        txtTan.Text = gCurrentTaNNo
        binView.Controls.Add(txtTan)

        ' === Form Counter Dropdown ===
        yPos += 40
        binView.Controls.Add(CreateLabel("Nature of Payment (Form Type) : *", 10, yPos))
        ' The combo is typed as Object, so the Items and SelectedIndex calls below are late-bound.
        ' Each known form code adds exactly one item, which index 0 then selects.
        Dim cmbFormType As Object = CreateComboBox(250, yPos, 300)
        Dim _formCode = gCurrentFormCode
        Select Case _formCode
            Case "24Q"
                cmbFormType.Items.AddRange(New String() {"TDS - Salary - Form 24Q"})
            Case "26Q"
                cmbFormType.Items.AddRange(New String() {"TDS - Non Salary - Form 26Q"})
            Case "27Q"
                cmbFormType.Items.AddRange(New String() {"TDS - Non Salary - Non Resident - Form 27Q"})
            Case "27EQ"
                cmbFormType.Items.AddRange(New String() {"TCS - Form 27EQ"})
        End Select
        cmbFormType.SelectedIndex = 0
        binView.Controls.Add(cmbFormType)

        ' === AIN Code (Enabled, Fetched from DB) ===
        yPos += 40
        binView.Controls.Add(CreateLabel("Accounts Office Identification Number (AIN) : *", 10, yPos))
        Dim txtAinText As RadTextBox = CreateTextBox(250, yPos, 300)
        ' The AIN is prefilled from the current organisation's master record and can still be
        ' edited.
        txtAinText.Text = ClsDLDataManager.GetScalarValue("SELECT AinCode FROM OrganizationMaster WHERE OrgId = '" & Replace(My.Settings.gCurrentOrgID, "'", "''") & "'")
        binView.Controls.Add(txtAinText)


        ' === From and To and Year of Form 24G filed (Combined Row) ===
        yPos += 40
        binView.Controls.Add(CreateLabel("Month of Form 24G filed : *", 10, yPos))
        binView.Controls.Add(CreateLabel("From", 250, yPos))
        Dim cmbFromMonth As RadDropDownList = CreateComboBox(300, yPos, 90)
        Dim cmbFromYear As RadDropDownList = CreateComboBox(400, yPos, 90)

        binView.Controls.Add(CreateLabel("To", 500, yPos))
        Dim cmbToMonth As RadDropDownList = CreateComboBox(540, yPos, 90)
        Dim cmbToYear As RadDropDownList = CreateComboBox(630, yPos, 90)

        Dim months As Object = New String() {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
        cmbFromMonth.Items.AddRange(months)
        cmbToMonth.Items.AddRange(months)
        ' Years run from 2007 to the current calendar year. The loop variable is an Object, which
        ' makes the arithmetic late-bound.
        For year As Object = 2007 To DateTime.Now.Year
            cmbFromYear.Items.Add(year.ToString())
            cmbToYear.Items.Add(year.ToString())
        Next

        ' Each quarter preselects a three-month range, and both year boxes get gCurrentFinyear +
        ' 1. Example: with gCurrentFinyear 2023 and quarter 4, the range shows Jan 2024 to Mar
        ' 2024.
        Select Case gCurrentQuarter
            Case "1"
                cmbFromMonth.Text = "Apr"
                cmbFromYear.Text = gCurrentFinyear + 1
                cmbToMonth.Text = "Jun"
                cmbToYear.Text = gCurrentFinyear + 1

            Case "2"
                cmbFromMonth.Text = "Jul"
                cmbFromYear.Text = gCurrentFinyear + 1
                cmbToMonth.Text = "Sep"
                cmbToYear.Text = gCurrentFinyear + 1

            Case "3"
                cmbFromMonth.Text = "Oct"
                cmbFromYear.Text = gCurrentFinyear + 1
                cmbToMonth.Text = "Dec"
                cmbToYear.Text = gCurrentFinyear + 1

            Case "4"
                cmbFromMonth.Text = "Jan"
                cmbFromYear.Text = gCurrentFinyear + 1
                cmbToMonth.Text = "Mar"
                cmbToYear.Text = gCurrentFinyear + 1
        End Select
        yPos += 40
        Dim grpBrowser As New GroupBox() With {
                .Text = "Select Browser",
                .Location = New Point(240, yPos),
                .Size = New Size(260, 70)
                    }

        ' Edge RadioButton
        Dim rbEdge As New RadioButton() With {
                .Text = "Edge",
                .Location = New Point(20, 25),
                .AutoSize = True
            }

        ' Chrome RadioButton
        Dim rbChrome As New RadioButton() With {
                .Text = "Chrome",
                .Location = New Point(140, 25),
                .AutoSize = True
            }

        ' An empty setting defaults to Chrome in memory, without calling Save. The handlers are
        ' attached further down, so this initial check does not trigger BrowserChanged.
        If My.Settings.RequestType <> "" Then
            If My.Settings.RequestType = "Edge" Then
                rbEdge.Checked = True
            ElseIf My.Settings.RequestType = "Chrome" Then
                rbChrome.Checked = True
            End If
        Else
            My.Settings.RequestType = "Chrome"
            rbChrome.Checked = True
        End If

        ' Add radio buttons to GroupBox
        grpBrowser.Controls.Add(rbEdge)
        grpBrowser.Controls.Add(rbChrome)

        Dim btnSubmit As New RadButton() With {.Text = "Submit", .Location = New Point(560, yPos + 20), .Width = 120, .Height = 35}
        yPos = yPos + 80
        ' The progress bar starts hidden at 0 of 100. Its visibility and value are left to the
        ' state object.
        Dim rProgessbar As New RadProgressBar() With {.Dock = DockStyle.Bottom, .Minimum = 0, .Maximum = 100, .Value1 = 0, .Visible = False}

        ' The 50 ms timer and the dialog's controls are shared with the state object, so its
        ' Submit and Tick handlers can work on them while the dialog is open.
        Dim timer1 As New System.Windows.Forms.Timer() With {.Interval = 50}
        Dim _downloadedFile As String = ""
        Dim state As New ChallanViewBinState With {.progressBar = rProgessbar, .viewButton = btnSubmit, .progressTimer = timer1, .txtTan = txtTan,
            .formTypeControl = cmbFormType, .txtAin = txtAinText, .ddlFromMonth = cmbFromMonth, .ddlFromYear = cmbFromYear, .ddlToMonth = cmbToMonth,
            .ddlToYear = cmbToYear, .parentForm = binView, .ownerForm = Me}
        AddHandler btnSubmit.Click, Sub(sender, e)
                                        state.RunViewBin()
                                    End Sub
        AddHandler rbEdge.CheckedChanged, AddressOf BrowserChanged
        AddHandler rbChrome.CheckedChanged, AddressOf BrowserChanged

        AddHandler timer1.Tick, Sub(sender, e)
                                    state.ProgressTimer_Tick(sender, e)
                                End Sub

        binView.Controls.AddRange({cmbFromMonth, cmbFromYear, cmbToMonth, cmbToYear, grpBrowser, btnSubmit, rProgessbar})
        binView.ShowInTaskbar = False
        binView.FormBorderStyle = FormBorderStyle.FixedToolWindow
        binView.ShowDialog()
        ' Disposing the timer after ShowDialog returns stops any further ticks reaching the state
        ' object.
        timer1.Dispose()
        binView.Dispose()
        Return _downloadedFile
    End Function
    ''' <summary>
    ''' Both radio buttons raise CheckedChanged on a switch. Only the one becoming checked is acted
    ''' on, so the setting is written and saved once per change.
    ''' </summary>
    Private Sub BrowserChanged(sender As Object, e As EventArgs)
        Dim rb = DirectCast(sender, RadioButton)
        If rb.Checked Then
            If sender.Text <> "" Then
                If rb.Checked = True And sender.Text = "Edge" Then
                    My.Settings.RequestType = "Edge"
                ElseIf rb.Checked = True And sender.Text = "Chrome" Then
                    My.Settings.RequestType = "Chrome"
                End If
                My.Settings.Save()
            End If
        End If
    End Sub
    Private Function CreateLabel(text As String, x As Integer, y As Integer) As RadLabel

        ' The 5-pixel drop lines the label's text up with the input placed at the same y.
        Dim label As New RadLabel() With {.Text = text, .Location = New Point(x, y + 5), .AutoSize = True}
        Return label

    End Function
    Private Function CreateTextBox(x As Integer, y As Integer, width As Integer) As RadTextBox
        Return New RadTextBox() With {.Location = New Point(x, y), .Width = width}
    End Function
    Private Function CreateComboBox(x As Integer, y As Integer, width As Integer) As RadDropDownList
        ' DropDownList style only allows choosing listed items, not typing free text.
        Return New RadDropDownList() With {.Location = New Point(x, y), .Width = width, .DropDownStyle = RadDropDownStyle.DropDownList}
    End Function
End Class

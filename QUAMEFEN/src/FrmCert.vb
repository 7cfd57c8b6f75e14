' Lists the deductees with lower-deduction certificates for one organisation, year, quarter and
' form, checks their certificates through the external GetCsiApp.exe helper, and records any
' download links back to the database. FillDGVPan loads the grid from DeducteeTransactions2013
' joined to DeducteeMaster. CheckCertificate sends every grid row's PAN and section to the helper,
' waits for it to exit, then reads Certificate197Validation.txt from the startup folder. It writes
' each result into the grid and saves it through UpdateDownloadField. Clicking a Download cell
' starts the helper again to fetch that file, and Refresh clears every saved link.
Option Compare Text
Imports System.ComponentModel
Imports System.IO
Imports Telerik.WinControls.UI
Imports System.Xml
Imports DataAccessLayer.ClsDLDataManager
Public Class FrmCert

    ''' <summary>
    ''' Filled in by the opening code, then passed to the helper on its command line; Pwd is passed
    ''' as plain argument text.
    ''' </summary>
    Public TanNo As String
    Public UserID As String
    Public Pwd As String
    Public FinYear As String
    Public IsDownload As Boolean
    Public FormType As String
    ''' <summary>
    ''' Replaced by every FillDGVPan call and bound to the grid, so grid rows and table rows stay in
    ''' the same order.
    ''' </summary>
    Public DtPan As DataTable = New DataTable

    ''' <summary>
    ''' tOrgidP, Qtr, FinYear and FormType must be non-null before the form is shown, since
    ''' FillDGVPan calls Replace and Mid on them.
    ''' </summary>
    Public tOrgidP As String
    Public Qtr As String
    Public PrnNo As String
    ''' <summary>
    ''' Index of the row being processed; it stays -1 until Verify sets it to 0 and only moves
    ''' forward in Timer1_Tick.
    ''' </summary>
    Dim iRowId As Integer = -1

    Private Sub FrmTraces_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        PnlPanverfiyt.Visible = True
        Me.Text = "197 Certificate Validation"
        PnlPanverfiyt.BringToFront()
        Me.WindowState = FormWindowState.Normal
        Me.Width = 743
        Me.Height = 545
        ' Centres the fixed-size window on the primary screen's working area, excluding the
        ' taskbar.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2
        Me.Top = Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2
        Application.DoEvents()
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        FillDGVPan()
    End Sub

    ''' <summary>
    ''' Saved page-load event that Timer2_Tick replays; it is cleared on each new page load.
    ''' </summary>
    Dim SenderEvent As WebBrowserDocumentCompletedEventArgs

    ''' <summary>
    ''' Picks the next step by the exact address of the loaded page: login, dashboard, consolidated
    ''' file page or verification page. Any other address does nothing.
    ''' </summary>
    Private Sub Wb1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        ' During a download, page loads must not restart the verification flow.
        If IsDownload = True Then Exit Sub
        SenderEvent = Nothing
        If e.Url.ToString = "https://www.tdscpc.gov.in/app/login.xhtml" Then
            Dim UserText, PwdText, LogPan As HtmlElement
            If UserText Is Nothing Then
                Exit Sub
            End If
            UserText.InnerText = Me.UserID

            UserText.RaiseEvent("onchange")
            Try
                PwdText.InnerText = Me.Pwd
            Catch ex As Exception

            End Try
            Try
                LogPan.InnerText = Me.TanNo
            Catch ex As Exception
            End Try

            ' When the user field still has no text, the event is stored and Timer2 is armed so
            ' that the same handler runs again.
            If UserText.InnerText Is Nothing Then
                SenderEvent = e
                Timer2.Enabled = True
            End If
        ElseIf (e.Url.ToString = "https://www.tdscpc.gov.in/app/") Then
            ' Reaching the dashboard means login has finished, so any pending replay is cancelled.
            Timer2.Enabled = False
            'This is Dashboard page
            PnlPanverfiyt.Visible = True
            Me.Text = "197 Certificate Validation"
            PnlPanverfiyt.BringToFront()
            Me.WindowState = FormWindowState.Normal
            Me.Width = 743
            Me.Height = 545
            Me.Left = Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2
            Me.Top = Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2
            Application.DoEvents()
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            FillDGVPan()
        ElseIf (e.Url.ToString = "https://www.tdscpc.gov.in/app/ded/nsdlconsofile.xhtml") Then
            CheckCertificate()
        ElseIf (e.Url.ToString = "https://www.tdscpc.gov.in/app/ded/197certiverfication.xhtml") Then
            ' The verification result is read later by Timer1_Tick, which stops itself after one
            ' tick.
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid, drops any earlier binding, and shows the export button only when rows come
    ''' back.
    ''' </summary>
    Private Sub FillDGVPan()
        DgvPanList.DataSource = Nothing
        Dim strQrt As String = String.Empty

        ' ChallanNo is an empty literal so the first grid column has a field to bind to. DISTINCT
        ' collapses duplicate joined rows.
        strQrt = "Select DISTINCT '' As ChallanNo, "
        strQrt = strQrt & "IsNull(B.FirstName,'') + ' ' + IsNull(B.MiddleName,'') + ' ' + IsNull(B.LastName,'') as DeducteeName, "
        strQrt = strQrt & "B.Pan As DeducteePAN, "
        strQrt = strQrt & "A.SectionCode As SectionCode, "
        strQrt = strQrt & "A.CertificateNo As CertificateNo, A.DeducteeId, A.DownloadUrl "
        strQrt = strQrt & "From DeducteeTransactions2013 A, DeducteeMaster B "
        strQrt = strQrt & "Where B.DeducteeID = A.DeducteeID "
        strQrt = strQrt & "And A.Orgid = '" & tOrgidP.Replace("'", "''") & "' "
        ' For FinYear "2023-24", Mid takes "2023" and Val gives 2023. For Qtr "Q3", removing "Q"
        ' gives 3.
        strQrt = strQrt & "And Finyear = " & Val(Mid(FinYear, 1, 4)) & " "
        strQrt = strQrt & "And DDqtr = " & Val(Qtr.Replace("Q", "")) & " "
        ' Placeholder PAN values are left out because they cannot be checked. Rows with a null or
        ' empty certificate number are also dropped.
        strQrt = strQrt & "And B.Pan Not in ('PANNOTAVBL','PANINVALID','PANAPPLIED') "
        strQrt = strQrt & "And A.CertificateNo Is Not NULL "
        strQrt = strQrt & "And A.FormCode = '" & Replace(FormType, "'", "''") & "' AND A.CertificateNo <> '' ORDER BY PAN"
        DtPan = getTable(strQrt, True, False)

        If DtPan.Rows.Count > 0 Then
            DgvPanList.AutoGenerateColumns = False
            DgvPanList.DataSource = DtPan
            DgvPanList.AutoSizeRows = True

            ' Columns are bound by position, so the grid designer must keep this order. Other
            ' methods read PAN from column 2, section from 3, certificate from 4, link from 5 and
            ' deductee id from 6.
            DgvPanList.Columns(0).FieldName = "ChallanNo"
            DgvPanList.Columns(1).FieldName = "DeducteeName"
            DgvPanList.Columns(2).FieldName = "DeducteePAN"
            DgvPanList.Columns(3).FieldName = "SectionCode"
            DgvPanList.Columns(4).FieldName = "CertificateNo"
            DgvPanList.Columns(5).FieldName = "DownloadUrl"
            DgvPanList.Columns(6).FieldName = "DeducteeId"

            Dim objMyDgv As Object
            ' A stored link that contains "http" stays in the cell Tag, and the cell shows
            ' "Download". DgvPanList_CellClick reads the Tag to find the address. A bad row is
            ' skipped without stopping the loop.
            For Each objMyDgv In DgvPanList.Rows
                Try
                    If Not IsDBNull(objMyDgv.Cells(5).Value) Then
                        Dim StrLink As String
                        StrLink = objMyDgv.Cells(5).Value
                        If StrLink.Contains("http") Then
                            Dim Value1 As Object
                            Value1 = objMyDgv.Cells(5).Value
                            If Not Value1 Is Nothing Then
                                objMyDgv.Cells(5).Tag = StrLink
                                objMyDgv.Cells(5).Value = "Download"
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
            Next
            RadButton1.Visible = True
        Else
            ' With no rows the grid stays unbound, and the export button keeps its earlier
            ' visibility.
            DtPan.Dispose()
            strQrt = ""
        End If
    End Sub


    Private Sub btnPanvarify_Click(sender As Object, e As EventArgs) Handles btnPanvarify.Click
        If DgvPanList.RowCount > 0 Then
            ' Starting at 0 lets CheckCertificate pass its end-of-rows check. The bar counts up to
            ' the row count.
            iRowId = 0
            Pbr.Minimum = 0
            Pbr.Maximum = DgvPanList.RowCount
            Pbr.Value1 = 0

            CheckCertificate()
        End If
    End Sub

    ''' <summary>
    ''' Sends all grid rows to the helper in one request, not just the current row, and blocks with
    ''' a polling loop until the helper exits.
    ''' </summary>
    Private Sub CheckCertificate()
        ' Deleting the old result file first means a helper run that writes nothing leads to an
        ' early exit, not to stale results.
        If File.Exists(Application.StartupPath & "\Certificate197Validation.txt") = True Then
            File.Delete(Application.StartupPath & "\Certificate197Validation.txt")
        End If

        ' With an empty grid, or once every row is done, it only resets the bar and shows the
        ' export button.
        If iRowId > DgvPanList.RowCount - 1 Then
            Pbr.Value1 = 0
            RadButton1.Visible = True
            Exit Sub
        End If

        Dim Xml As String = "<xml>{0}</xml>"
        Dim XmlRows As String = ""

        ' Two rows give
        ' <xml><Row><DeducteePAN>P1</DeducteePAN><SectionCode>S1</SectionCode></Row><Row>…</Row></xml>.
        For i As Int16 = 0 To DgvPanList.Rows.Count - 1
            XmlRows += String.Concat("<Row>", _
                        "<DeducteePAN>" & DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(2).Name).Value.ToString & "</DeducteePAN>", _
                        "<SectionCode>" & DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(3).Name).Value.ToString & "</SectionCode>", _
                        "</Row>")
        Next
        Xml = Xml.Replace("{0}", XmlRows)

        Dim ps As ProcessStartInfo = New ProcessStartInfo()
        ps.FileName = Application.StartupPath & "\GetCsiApp.exe"
        ' The argument order is fixed, and the helper is assumed to read it by position: request
        ' type, user, password, year, form, quarter, payload, TAN, then the mode word.
        ps.Arguments = QuoteArgument(My.Settings.RequestType) & " " & QuoteArgument(UserID) & " " & QuoteArgument(Pwd) & " " & QuoteArgument(FinYear) & " " & QuoteArgument(FormType) & " " & QuoteArgument(Qtr) & " " & QuoteArgument(Xml) & " " & QuoteArgument(TanNo) & " ""certificate197validation"""
        Dim p = Process.Start(ps)
        ' The short pause gives the new process time to appear before the loop below searches for
        ' it by name.
        Threading.Thread.Sleep(600)
        Dim exeName As String
        exeName = "GetCsiApp"
        Dim proList1() As Process
        proList1 = Process.GetProcessesByName("GetCsiApp")
        If Not proList1.Length < 0 Then
            ' The wait is by process name, so any running GetCsiApp keeps the loop going,
            ' including one started from a download click. The bar only shows activity and wraps
            ' back to 0 at Maximum. DoEvents keeps the form painting meanwhile; Verify, Refresh
            ' and Close stay disabled until it ends.
            btnPanvarify.Enabled = False : btnRefresh.Enabled = False : btnClose.Enabled = False
            Do Until Process.GetProcessesByName(exeName).Length <= 0
                Threading.Thread.Sleep(1000)
                If Pbr.Value1 < Pbr.Maximum Then
                    Pbr.Value1 += 1
                Else
                    Pbr.Value1 = 0
                End If
                Pbr.BringToFront()
                Application.DoEvents()
            Loop
            btnPanvarify.Enabled = True : btnRefresh.Enabled = True : btnClose.Enabled = True
        End If

        Dim RText As String = ""
        Try
            If File.Exists(Application.StartupPath & "\Certificate197Validation.txt") = True Then
                RText = File.ReadAllText(Application.StartupPath & "\Certificate197Validation.txt")
            End If
        Catch ex As Exception
        End Try

        ' A missing, unreadable or empty result file leaves the grid and database unchanged.
        If RText = "" Then
            Exit Sub
        End If
        Dim rXml As XmlDocument
        rXml = New XmlDocument
        ' When the result is not valid XML, the empty document matches no PAN, so no row is
        ' updated.
        Try
            rXml.LoadXml(RText)
        Catch ex As Exception
        End Try
        Dim strPan As String = ""
        Dim xNode As XmlNode
        For i As Int16 = 0 To DgvPanList.Rows.Count - 1
            strPan = ""
            strPan = DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(2).Name).Value.ToString
            ' Matches a <row> by the exact text of its PAN element. If a PAN appears on several
            ' grid rows, each of them gets the first matching <row>.
            xNode = rXml.SelectSingleNode("//row/PAN[text()='" & strPan & "']")
            If IsNothing(xNode) = False Then
                Dim DeductID, SecCode As String
                DeductID = DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(6).Name).Value
                SecCode = DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(3).Name).Value
                Dim ChallanUrl, strCert As String
                ChallanUrl = ""
                Try
                    ChallanUrl = xNode.ParentNode.SelectSingleNode("Download").InnerText
                Catch ex As Exception
                End Try
                strCert = ""
                Try
                    strCert = xNode.ParentNode.SelectSingleNode("CertNum").InnerText
                Catch ex As Exception
                End Try
                Try
                    ' Certificate text with a space in it is taken as a status message. It goes
                    ' into the link column and is saved as DownloadUrl. Text without a space
                    ' replaces the certificate number in the grid only.
                    If (strCert.Contains(" ") = True) Then
                        DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(5).Name).Value = strCert
                        UpdateDownloadField(strCert, DeductID, SecCode)
                    Else
                        DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(4).Name).Value = strCert
                    End If
                Catch ex As Exception
                End Try
                If (ChallanUrl.Trim <> "") Then
                    ' Turns a still-encoded "&amp;" into "&" so the stored link is usable. A
                    ' non-empty link then overwrites any status message from the step above.
                    ChallanUrl = ChallanUrl.Replace("&amp;", "&")
                    DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(5).Name).Value = "Download"
                    DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(5).Name).Tag = ChallanUrl
                    UpdateDownloadField(ChallanUrl, DeductID, SecCode)
                End If
            End If
            Application.DoEvents()
        Next
        RadButton1.Visible = True
        Pbr.Value1 = Pbr.Maximum
        Pbr.BringToFront()
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Sets DownloadUrl on the transactions that match the deductee, organisation, year, quarter,
    ''' section and form. Year and quarter come from the same text as in FillDGVPan. Quotes in the
    ''' text values are doubled.
    ''' </summary>
    Private Sub UpdateDownloadField(ByVal Downloadvalue As String, ByVal DeducteeID As String, ByVal SectionCodeg As String)
        Dim strUpdateQuery = "UPDATE DeducteeTransactions2013 SET" & " " & "DownloadUrl=" & "'" & Replace(Downloadvalue, "'", "''") & "'" & " " & "WHERE DeducteeID=" & "'" & Replace(DeducteeID, "'", "''") & "'" & " "
        strUpdateQuery = strUpdateQuery & "And Orgid = '" & tOrgidP.Replace("'", "''") & "' "
        strUpdateQuery = strUpdateQuery & "And Finyear = " & Val(Mid(FinYear, 1, 4)) & " "
        strUpdateQuery = strUpdateQuery & "And DDqtr = " & Val(Qtr.Replace("Q", "")) & " "
        strUpdateQuery = strUpdateQuery & "AND SectionCode=" & "'" & Replace(SectionCodeg, "'", "''") & "'"
        strUpdateQuery = strUpdateQuery & "And FormCode = '" & Replace(FormType, "'", "''") & "' "
        executequery(strUpdateQuery, True)
    End Sub

    ''' <summary>
    ''' The download helper is started without waiting. Its result is not read back into the grid.
    ''' </summary>
    Private Sub DgvPanList_CellClick(sender As Object, e As GridViewCellEventArgs) Handles DgvPanList.CellClick
        KillGetCSIapp()
        ' Only hyperlink-column cells whose Tag holds a link start a download. Clicks on headers
        ' or other columns only run KillGetCSIapp.
        If (e.RowIndex >= 0 AndAlso TypeOf e.Column Is GridViewHyperlinkColumn) Then
            Dim cell = DgvPanList.Rows.Item(e.RowIndex).Cells(e.ColumnIndex)
            Dim StrLink As String = Convert.ToString(cell.Tag)
            If Not String.IsNullOrEmpty(StrLink) Then
                Dim postingLoadUrl As String = StrLink

                Dim ps As ProcessStartInfo = New ProcessStartInfo()
                ps.FileName = Application.StartupPath & "\GetCsiApp.exe"
                ps.Arguments = QuoteArgument(My.Settings.RequestType) & " " & QuoteArgument(UserID) & " " & QuoteArgument(Pwd) & " " & QuoteArgument(FinYear) & " " & QuoteArgument(FormType) & " " & QuoteArgument(Qtr) & " " & QuoteArgument(postingLoadUrl) & " " & QuoteArgument(TanNo) & " ""certificate197download"""
                Dim p = Process.Start(ps)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Wraps a value as one command-line argument following the usual Windows parsing rules.
    ''' Nothing becomes "".
    ''' </summary>
    Private Shared Function QuoteArgument(ByVal value As String) As String
        If value Is Nothing Then value = ""
        Dim sb As New System.Text.StringBuilder("""")
        Dim backslashes As Integer = 0
        For Each c As Char In value
            If c = "\"c Then
                backslashes += 1
            ElseIf c = """"c Then
                ' Backslashes just before a quote are doubled, and one more backslash escapes the
                ' quote. So a"b becomes "a\"b" and a\"b becomes "a\\\"b".
                sb.Append("\"c, backslashes * 2 + 1)
                sb.Append(""""c)
                backslashes = 0
            Else
                sb.Append("\"c, backslashes)
                sb.Append(c)
                backslashes = 0
            End If
        Next
        ' Trailing backslashes are doubled so that they do not escape the closing quote. So C:\d\
        ' becomes "C:\d\\".
        sb.Append("\"c, backslashes * 2)
        sb.Append(""""c)
        Return sb.ToString()
    End Function

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        Dim dlgSaveFileDialog As SaveFileDialog = New SaveFileDialog()
        dlgSaveFileDialog.Filter = "*.Xls|*.Xls"
        If (dlgSaveFileDialog.ShowDialog() = DialogResult.OK) Then
            Dim exporter As Telerik.WinControls.UI.Export.ExportToExcelML = New Telerik.WinControls.UI.Export.ExportToExcelML(Me.DgvPanList)
            exporter.SheetName = "197 Certificate Validation"
            ' A failed export is reported to the user.
            exporter.SummariesExportOption = Telerik.WinControls.UI.Export.SummariesOption.ExportAll
            ' Output is in the Excel XML format, capped at 65536 rows per sheet, and leaves out
            ' grid colours and fonts.
            exporter.SheetMaxRows = Telerik.WinControls.UI.Export.ExcelMaxRows._65536
            exporter.ExportVisualSettings = False
            Try

                exporter.RunExport(dlgSaveFileDialog.FileName)
                If ShowMessage("The data in the grid was exported successfully. Do you want to open the file?", _
                     MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    Try
                        Process.Start(dlgSaveFileDialog.FileName)
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes one verification result into row iRowId, then moves to the next row.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim RCertNo As String = "", DownloadLink As String = ""
        Dim Message As String = ""

        ' Turned off first so that each arming produces exactly one tick.
        Timer1.Enabled = False
        RCertNo = ""
        DownloadLink = ""

        Dim elem As HtmlElement
        Message = IIf(elem.InnerText Is Nothing, "", elem.InnerText)

        ' A non-empty page message wins. Otherwise a certificate number is used, then a download
        ' link. If all are empty, the cell is left as it was.
        If Message.Trim.Length > 0 Then
            'Valid Certificate
            DgvPanList.Rows(iRowId).Cells(5).Value = "Valid Certificate"
        Else
            'May be certificate generation pendding.. available after some time
            If RCertNo.Trim.Length > 0 Then
                DgvPanList.Rows(iRowId).Cells(5).Value = RCertNo
            Else
                If DownloadLink.Trim.Length > 0 Then
                    DgvPanList.Rows(iRowId).Cells(5).Value = DownloadLink

                End If
            End If


        End If
        ' Advancing the bar and the row index here is what walks the grid one row per result. Any
        ' pending login replay is also cancelled.
        Pbr.Value1 += 1
        iRowId += 1
        Timer2.Enabled = False
    End Sub

    Private Sub FrmCert_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
    End Sub

    ''' <summary>
    ''' Replays the saved page event with no sender. The timer is turned off first, so each arming
    ''' gives one replay.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If SenderEvent IsNot Nothing Then
            Timer2.Enabled = False
            Dim covnv As Object
            Wb1_DocumentCompleted(covnv, SenderEvent)
        End If

    End Sub

    ''' <summary>
    ''' Stops a pending replay from firing against a closing form.
    ''' </summary>
    Private Sub FrmCert_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Timer2.Enabled = False
    End Sub

    ''' <summary>
    ''' Clears the link cell of every row and writes an empty DownloadUrl for each. Certificate
    ''' numbers in the grid are left unchanged.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        KillGetCSIapp()
        For i As Int16 = 0 To DgvPanList.Rows.Count - 1
            Dim strPan As Object
            strPan = ""
            strPan = DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(2).Name).Value.ToString

            Dim DeductID, SecCode As String
            DeductID = DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(6).Name).Value
            SecCode = DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(3).Name).Value

            Dim ChallanUrl, strCert As String
            ChallanUrl = ""
            strCert = ""
            Try
                ' One failed row update is skipped, and the loop goes on to the rest.
                DgvPanList.Rows.Item(i).Cells(DgvPanList.Columns(5).Name).Value = strCert
                UpdateDownloadField(strCert, DeductID, SecCode)
            Catch ex As Exception
            End Try
            Application.DoEvents()
        Next
    End Sub
End Class

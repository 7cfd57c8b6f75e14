' Lists the challans for one organisation, financial year, quarter and form in a grid, gets their
' status from an external helper program, and stores each status back in the database. FillDGVPan
' loads the rows from one of two deposit tables, chosen by the starting year in FinYear.
' CheckCertificate first blanks every stored status, then builds an XML payload from the grid and
' runs GetCsiApp.exe with quoted arguments. It waits for the helper to exit, reads
' ChallanStatus.txt, and writes each matched status to the grid and the table through
' UpdateChallanStatus. The public fields must be set before the form is shown, because the Shown
' handler runs the first load.
Option Compare Text
Imports System.Windows.Forms
Imports System.IO
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDLDataManager
Imports System.Xml
Public Class FrmChallan
    ''' <summary>
    ''' FinYear's first four characters are read as a year, so a value beginning "2014" selects the
    ''' 2013 table and filters FinYear = 2014.
    ''' </summary>
    Public TanNo, UserID, Pwd, FinYear As String
    Public IsDownload As Boolean
    Public FormType As String
    Public DtPan As DataTable = New DataTable
    Public tOrgidP As String
    ''' <summary>
    ''' The "Q" is removed and the rest read as a number, so "Q3" filters ch_qtr = 3.
    ''' </summary>
    Public Qtr As String
    Public PrnNo As String
    ''' <summary>
    ''' Stays -1 until Verify sets it to 0. While it is -1, CheckCertificate goes past its row
    ''' checks only when the grid has rows.
    ''' </summary>
    Private iRowId As Integer = -1


    Private Sub DefaultValues()

    End Sub

    ''' <summary>
    ''' Sets a fixed size, centres the form on the primary working area and then loads the grid. On
    ''' a 1920-pixel-wide area, Left is 960 - 371.5 = 588.5, which rounds to 588 when assigned.
    ''' </summary>
    Private Sub FrmTraces_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        PnlPanverfiyt.Visible = True
        Me.Text = "Challan Status"
        PnlPanverfiyt.BringToFront()
        Me.WindowState = FormWindowState.Normal
        Me.Width = 743
        Me.Height = 545
        Me.Left = Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2
        Me.Top = Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2
        ' Lets the form repaint at its new size before the blocking database query runs.
        Application.DoEvents()
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        FillDGVPan()
    End Sub

    ''' <summary>
    ''' Reacts to page loads. It fills the login fields, reloads the grid on the home page, starts
    ''' the status check on the consolidated-file page, or fills the query form from row iRowId.
    ''' Nothing happens while IsDownload is set.
    ''' </summary>
    Private Sub Wb1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs)
        If IsDownload Then Exit Sub
        If e.Url.ToString = "https://www.tdscpc.gov.in/app/login.xhtml" Then
            Dim UID, Pass, Tan As HtmlElement
            UID.InnerText = UserID
            UID.RaiseEvent("onchange")
            Pass.InnerText = Pwd
            Tan.InnerText = TanNo

        ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/" Then
            PnlPanverfiyt.Visible = True
            Me.Text = "Challan Status"
            PnlPanverfiyt.BringToFront()
            Me.WindowState = FormWindowState.Normal
            Me.Width = 743
            Me.Height = 545
            Me.Left = Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2
            Me.Top = Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2
            Application.DoEvents()

            Me.MaximizeBox = False
            Me.MinimizeBox = False
            FillDGVPan()
        ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/ded/nsdlconsofile.xhtml" Then
            CheckCertificate()
        ElseIf e.Url.ToString = "https://www.tdscpc.gov.in/app/ded/challanstatusquery.xhtml" Then

            Dim BSR, DOD, SNO, chalamt, btn As HtmlElement
            BSR.InnerText = DgvPanList.Rows(iRowId).Cells(2).Value.ToString
            DOD.InnerText = Format(DateValue(DgvPanList.Rows(iRowId).Cells(1).Value.ToString), "dd-MMM-yyyy")
            SNO.InnerText = DgvPanList.Rows(iRowId).Cells(0).Value.ToString
            ' GroupDigits is off, so 12345.5 becomes "12345.50" with no thousands separators.
            chalamt.InnerText = FormatNumber(Val(DgvPanList.Rows(iRowId).Cells(3).Value.ToString), 2, , , TriState.False)
            btn.InvokeMember("click")
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Binds the grid to challans that have a challan number, BSR code, deposit date and an amount
    ''' above zero, filtered by organisation, year, quarter and form. Single quotes in the string
    ''' filters are doubled.
    ''' </summary>
    Private Sub FillDGVPan()
        DgvPanList.DataSource = Nothing
        Dim sSql As String = String.Empty
        If Val(Mid(FinYear, 1, 4)) >= 2013 Then
            sSql = "Select ChallanNo, DateDeposit, BSRCode, TotalAmount, Challanid, ChallanStatus From HeadEntryTaxDeposit2013 Where ChallanNo Is Not NULL AND ChallanNo <> '' AND DateDeposit Is Not NULL AND BSRCode Is NOT NULL AND BSRCode <> '' AND TotalAmount Is Not NULL AND TotalAmount > 0 AND Orgid = '" & Replace(tOrgidP, "'", "''") & "' AND FinYear = " & Val(Mid(FinYear, 1, 4)) & " AND ch_qtr = " & Val(Qtr.Replace("Q", "")) & " AND FormCode = '" & Replace(FormType, "'", "''") & "'"
        Else
            sSql = "Select ChallanNo, DateDeposit, BSRCode, TotalAmount, Challanid, ChallanStatus From HeadEntryTaxDeposit Where ChallanNo Is Not NULL AND ChallanNo <> '' AND DateDeposit Is Not NULL AND BSRCode Is NOT NULL AND BSRCode <> '' AND TotalAmount Is Not NULL AND TotalAmount > 0 AND Orgid = '" & Replace(tOrgidP, "'", "''") & "' AND FinYear = " & Val(Mid(FinYear, 1, 4)) & " AND ch_qtr = " & Val(Qtr.Replace("Q", "")) & " AND FormCode = '" & Replace(FormType, "'", "''") & "'"
        End If
        DtPan = getTable(sSql, True, False)
        ' With no matching rows, the grid stays unbound because DataSource was cleared above, and
        ' the export button is not shown.
        If DtPan.Rows.Count <= 0 Then
            DtPan.Dispose()
            sSql = ""
        Else
            DgvPanList.AutoGenerateColumns = False
            DgvPanList.DataSource = DtPan
            DgvPanList.AutoSizeRows = True
            ' Other methods read cells by these positions: 0 number, 1 date, 2 BSR code, 3 amount,
            ' 4 status, 5 Challanid. Reordering the columns would change what they read and write.
            DgvPanList.Columns(0).FieldName = "ChallanNo"
            DgvPanList.Columns(1).FieldName = "DateDeposit"
            DgvPanList.Columns(2).FieldName = "BSRCode"
            DgvPanList.Columns(3).FieldName = "TotalAmount"
            DgvPanList.Columns(4).FieldName = "ChallanStatus"
            DgvPanList.Columns(5).FieldName = "Challanid"
            RadButton1.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Stops any running helper instance first. The bar's Maximum is set to the row count, and
    ''' iRowId 0 lets CheckCertificate get past its row checks.
    ''' </summary>
    Private Sub btnPanvarify_Click(sender As Object, e As EventArgs) Handles btnPanvarify.Click
        KillGetCSIapp()
        If DgvPanList.RowCount > 0 Then
            iRowId = 0
            Pbr.Minimum = 0
            Pbr.Maximum = DgvPanList.RowCount
            Pbr.Value1 = 0
            CheckCertificate()
        End If
    End Sub

    Private Sub CheckCertificate()
        ' Blanks every row's status in the grid and the table before the query. Rows missing from
        ' the helper's reply therefore end up empty, and an error on any row is ignored.
        For j As Int16 = 0 To DgvPanList.Rows.Count - 1
            Dim ID As String = DgvPanList.Rows(j).Cells(DgvPanList.Columns(5).Name).Value
            Try
                DgvPanList.Rows(j).Cells(DgvPanList.Columns(4).Name).Value = ""
                UpdateChallanStatus("", ID)
            Catch ex As Exception

            End Try
        Next
        DgvPanList.AutoSizeRows = True
        DgvPanList.Refresh()
        If iRowId > DgvPanList.RowCount - 1 Then
            Pbr.Value1 = 0
            RadButton1.Visible = True
            Exit Sub
        End If

        ' The old result file is removed, so a run where the helper writes nothing cannot pick up
        ' a stale reply.
        If System.IO.File.Exists(Application.StartupPath & "\" & "ChallanStatus.txt") Then
            System.IO.File.Delete(Application.StartupPath & "\" & "ChallanStatus.txt")
        End If
        If iRowId > DgvPanList.RowCount - 1 Then
            Pbr.Value1 = 0

            RadButton1.Visible = True
            Exit Sub
        End If
        ' The payload has one Row per grid row. Dates are written as dd-MMM-yyyy, e.g.
        ' 05-Apr-2014, with English month names whatever the current culture.
        Dim p As String = "<xml>{0}</xml>"
        Dim r As String = ""
        For i As Int16 = 0 To DgvPanList.Rows.Count - 1
            Dim [cDate] As DateTime = DgvPanList.Rows(i).Cells(DgvPanList.Columns(1).Name).Value
            Dim sDate As String = [cDate].ToString("dd-MMM-yyyy", System.Globalization.CultureInfo.InvariantCulture)
            r += String.Concat("<Row><BSRCode>", DgvPanList.Rows(i).Cells(DgvPanList.Columns(2).Name).Value.ToString(), "</BSRCode><DateOfDeposit>", sDate, "</DateOfDeposit><ChallanAmount>", DgvPanList.Rows(i).Cells(DgvPanList.Columns(3).Name).Value.ToString(), "</ChallanAmount><ChallanNo>", DgvPanList.Rows(i).Cells(DgvPanList.Columns(0).Name).Value.ToString(), "</ChallanNo></Row>")
        Next
        p = p.Replace("{0}", r)

        Dim psi As New ProcessStartInfo()
        psi.FileName = Application.StartupPath & "\" & "GetCsiApp.exe"
        ' Argument order is request type from settings, user ID, password, FinYear, FormType, Qtr,
        ' XML payload, TAN, then the literal challanstatus. Every value is quoted so embedded
        ' spaces or quotes stay inside one argument.
        psi.Arguments = QuoteArgument(My.Settings.RequestType) & " " & QuoteArgument(UserID) & " " & QuoteArgument(Pwd) & " " & QuoteArgument(FinYear) & " " & QuoteArgument(FormType) & " " & QuoteArgument(Qtr) & " " & QuoteArgument(p) & " " & QuoteArgument(TanNo) & " ""challanstatus"""
        Dim pro As Process = Process.Start(psi)
        ' Gives the new process a moment to appear in the process list before the wait below
        ' checks for it.
        Threading.Thread.Sleep(600)
        Dim processName As String = "GetCsiApp"
        ' check to see if the process name is in the list of running processes
        Dim wndProcessArray() As Process
        wndProcessArray = Process.GetProcessesByName("GetCsiApp")
        If wndProcessArray.Length >= 0 Then
            btnPanvarify.Enabled = False
            btnRefresh.Enabled = False
            btnClose.Enabled = False
            Try
                ' Waits while any process named GetCsiApp is running, not only the one started
                ' here. Each second the bar advances and wraps to 0 at Maximum. DoEvents keeps the
                ' form painting meanwhile; Verify, Refresh and Close stay disabled until it ends.
                Do While Process.GetProcessesByName(processName).Length > 0
                    System.Threading.Thread.Sleep(1000)
                    If Pbr.Value1 >= Pbr.Maximum Then
                        Pbr.Value1 = 0
                    Else
                        Pbr.Value1 += 1
                    End If
                    Pbr.BringToFront()
                    Application.DoEvents()
                Loop
            Catch ex As Exception
            Finally
                btnPanvarify.Enabled = True
                btnRefresh.Enabled = True
                btnClose.Enabled = True
            End Try
        End If

        ' If the file is missing or cannot be read, Res stays empty and the statuses blanked above
        ' are left blank.
        Dim Res As String = ""
        Try
            If System.IO.File.Exists(Application.StartupPath & "\" & "ChallanStatus.txt") Then
                Res = System.IO.File.ReadAllText(Application.StartupPath & "\" & "ChallanStatus.txt")
            End If
        Catch ex As Exception

        End Try
        If Res <> "" Then
            Dim doc As New XmlDocument
            Try
                ' If parsing fails, the document stays empty, so no node matches below and no
                ' status is written.
                doc.LoadXml(Res)
            Catch ex As Exception

            End Try
            Dim PanNo As String = ""
            For k As Int16 = 0 To DgvPanList.Rows.Count - 1
                PanNo = ""
                PanNo = DgvPanList.Rows(k).Cells(DgvPanList.Columns(0).Name).Value.ToString
                ' Finds a lowercase row element whose ChallanNo text equals this grid row's
                ' number, then takes its Status sibling. A reply row with ChallanNo 00123 updates
                ' only the grid row showing 00123.
                Dim PanStatus As XmlNode = doc.SelectSingleNode("//row/ChallanNo[text()='" + PanNo + "']")
                Dim st As String = ""


                If Not IsNothing(PanStatus) Then
                    st = PanStatus.ParentNode.SelectSingleNode("Status").InnerText
                    Dim ID As String = DgvPanList.Rows(k).Cells(DgvPanList.Columns(5).Name).Value
                    Try
                        ' The grid cell changes only when executequery reports True, so the screen
                        ' follows the table. Errors are shown one row at a time.
                        If UpdateChallanStatus(st, ID) Then DgvPanList.Rows(k).Cells(DgvPanList.Columns(4).Name).Value = st
                    Catch ex As Exception
                        ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                    End Try
                End If
            Next
            DgvPanList.AutoSizeRows = True
            DgvPanList.Refresh()
            ' The bar is set to full once all replies are applied, whatever value the wait loop
            ' left it at.
            Pbr.Value1 = Pbr.Maximum
            Pbr.BringToFront()
            Application.DoEvents()

        End If

    End Sub

    ''' <summary>
    ''' Builds one argument for standard Windows command-line parsing. Backslashes are counted and
    ''' doubled only when a quote follows, embedded quotes are escaped, and the whole value is
    ''' wrapped in quotes. For example, a\"b becomes "a\\\"b", C:\ becomes "C:\\", and Nothing
    ''' becomes "".
    ''' </summary>
    Private Shared Function QuoteArgument(ByVal value As String) As String
        If value Is Nothing Then value = ""
        Dim sb As New System.Text.StringBuilder("""")
        Dim backslashes As Integer = 0
        For Each c As Char In value
            If c = "\"c Then
                backslashes += 1
            ElseIf c = """"c Then
                sb.Append("\"c, backslashes * 2 + 1)
                sb.Append(c)
                backslashes = 0
            Else
                sb.Append("\"c, backslashes)
                sb.Append(c)
                backslashes = 0
            End If
        Next
        sb.Append("\"c, backslashes * 2)
        sb.Append(""""c)
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Writes to the same table FillDGVPan read from, chosen by FinYear.
    ''' </summary>
    Private Function UpdateChallanStatus(ByVal status As String, ByVal challanID As String) As Boolean
        Dim sTable As String = If(Val(Mid(FinYear, 1, 4)) >= 2013, "HeadEntryTaxDeposit2013", "HeadEntryTaxDeposit")
        ' Quotes are doubled in both values. An empty status clears the stored value for that
        ' ChallanID.
        Dim sSql As Object = "UPDATE " & sTable & " SET ChallanStatus='" & Replace(status, "'", "''") & "' WHERE ChallanID='" & Replace(challanID, "'", "''") & "' "
        ' The result of executequery is returned unchanged; CheckCertificate updates the grid cell
        ' only when it is True.
        Return executequery(sSql, True)
    End Function


    ''' <summary>
    ''' Stops the helper before closing, so a running query does not outlive the form.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        KillGetCSIapp()
        Me.Close()
    End Sub

    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        Dim SaveFile As New SaveFileDialog
        ' The filter offers only .Xls names, although the export writes Excel XML content.
        SaveFile.Filter = "*.Xls|*.Xls"
        If SaveFile.ShowDialog = DialogResult.OK Then
            Dim export As New Telerik.WinControls.UI.Export.ExportToExcelML(DgvPanList)
            export.SheetName = "Challan Status"
            export.SummariesExportOption = Telerik.WinControls.UI.Export.SummariesOption.DoNotExport
            ' Caps each sheet at 65,536 rows.
            export.SheetMaxRows = Telerik.WinControls.UI.Export.ExcelMaxRows._65536
            export.ExportVisualSettings = False
            ' Export failures are reported; open failures are ignored without a message.
            Try
                export.RunExport(SaveFile.FileName)
                If ShowMessage("The data in the grid was exported successfully. Do you want to open the file?", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' try to open the file and let windows inform you if file could not be opened
                    Try
                        Process.Start(SaveFile.FileName)
                    Catch ex As Exception
                        ' no application can open the file
                    End Try
                End If
            Catch ex As Exception
                ShowMessage(ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Blanks the status of every row in both the grid and the table without querying again. Errors
    ''' on any row are ignored.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        KillGetCSIapp()
        Dim ID
        For j As Int16 = 0 To DgvPanList.Rows.Count - 1
            ID = ""
            ID = DgvPanList.Rows(j).Cells(DgvPanList.Columns(0).Name).Value.ToString
            Dim IDR As String = ""
            Dim PanID As String = ""
            PanID = DgvPanList.Rows(j).Cells(DgvPanList.Columns(5).Name).Value
            Try
                DgvPanList.Rows(j).Cells(DgvPanList.Columns(4).Name).Value = IDR
                UpdateChallanStatus(IDR, PanID)
            Catch ex As Exception

            End Try
        Next
    End Sub
End Class

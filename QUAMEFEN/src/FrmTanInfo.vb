' Drives an embedded web browser through an online filing-status lookup for the TAN and PRN
' supplied by the caller, scrapes the returned HTML tables into grids, and judges whether the
' PRN's file is the newest one accepted. Control moves as a small state machine: Shown navigates
' to the start page, and each DocumentCompleted event dispatches on DocType to fill and submit the
' form, scrape the filing list, or scrape the detail page. CheckLatestFile then builds the
' summary. Timer1 counts ticks while each page loads and abandons the lookup after 30. The outcome
' reaches the caller as DialogResult Yes or No.
Option Compare Text

Imports System.Runtime.InteropServices
Imports System
Imports System.IO
Imports System.Math
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports QUAMEFEN.LicenseVerification
Imports System.Data.SqlClient
Imports QUAMEFEN.Tds
Imports System.Globalization.CultureInfo

Public Class FrmTanInfo

    ''' <summary>
    ''' Selects the handler for the next completed page: -1 before any navigation, 0 for the start
    ''' page, 1 for the filing list, 2 for the detail page.
    ''' </summary>
    Private DocType As Integer = -1
    ''' <summary>
    ''' TanNo and PrnNo must be set before the form loads, because Load calls Trim on both.
    ''' </summary>
    Public TanNo As String
    Public PrnNo As String
    ''' <summary>
    ''' Stays True unless CheckLatestFile finds a later accepted filing than the PRN's own; BtnOk
    ''' turns it into Yes or No.
    ''' </summary>
    Dim ValidFile As Boolean = True

    Dim ConnSer As Boolean = True
    ''' <summary>
    ''' Counts Timer1 ticks since the last navigation; it is reset to 0 before every page request.
    ''' </summary>
    Dim ConnTime As Integer = 0

    Private Declare Sub ReleaseCapture Lib "user32" Alias "ReleaseCapture" ()
    Private Declare Sub SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HTCAPTION As Integer = &H2

    ''' <summary>
    ''' Clips the form to a rounded rectangle. Each corner is a 90-degree arc inside a 10x10 box (2
    ''' * 5), added clockwise from the top-left at 180 degrees. The box's X and Y are moved between
    ''' calls so that it reaches each corner in turn.
    ''' </summary>
    Private Sub makeCurveInForm2()
        Dim Polygon As New System.Drawing.Drawing2D.GraphicsPath
        Dim arcRectangleWidth As System.Drawing.Rectangle = New Rectangle(1, 0, Me.Width - 2, Me.Height)
        Dim diameter As Double = 5
        Dim arcSize As Integer = 2 * diameter
        Dim arcRectangle As System.Drawing.Rectangle = New Rectangle(arcRectangleWidth.Location, New Size(arcSize, arcSize))
        Polygon.AddArc(arcRectangle, 180, 90)
        arcRectangle.X = arcRectangleWidth.Right - arcSize
        Polygon.AddArc(arcRectangle, 270, 90)
        arcRectangle.Y = arcRectangleWidth.Bottom - arcSize
        Polygon.AddArc(arcRectangle, 0, 90)
        arcRectangle.X = arcRectangleWidth.Left
        Polygon.AddArc(arcRectangle, 90, 90)
        Me.Region = New Region(Polygon)
    End Sub
    ''' <summary>
    ''' Lets the borderless form be dragged by Panel1. Mouse capture is released, then a non-client
    ''' button-down is sent with HTCAPTION, so Windows treats the press as a drag on a title bar.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseDown
        ReleaseCapture()
        SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub
    Private Sub FrmTanInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.No
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Navigation is not started here but in Shown, so the form is visible before the web requests
    ''' begin.
    ''' </summary>
    Private Sub FrmTanInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangeBackGroundImage(Me)
        makeCurveInForm2()
        ValidFile = True
        PnlMain.Visible = True
        PnlMain.Dock = DockStyle.Fill


        txtTan.Text = TanNo.Trim
        txtPrn.Text = PrnNo.Trim
    End Sub


    Private Sub BtnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnYes.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub BtnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNo.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub


    ''' <summary>
    ''' Sets DocType to 0 so the completed start page is passed to SetData, and starts the timeout
    ''' counter.
    ''' </summary>
    Private Sub LoadMainPage()
        DocType = 0
        ConnTime = 0
        ConnSer = True
        Timer1.Enabled = True
        WB.Navigate("https://onlineservices.tin.nsdl.com/TIN/JSP/tds/linktoUnAuthorizedInput.jsp")
    End Sub
    ''' <summary>
    ''' Called only from Timer1_Tick once the 30-tick limit is reached; it reports the failure and
    ''' closes with No.
    ''' </summary>
    Private Sub CloseStatus()
        ShowMessage("Unable to connect to server. Please visit the url" & vbNewLine & "https://onlineservices.tin.nsdl.com/TIN/JSP/tds/linktoUnAuthorizedInput.jsp" & vbNewLine & "to check the status of your file.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub


    Private Sub WB_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WB.DocumentCompleted
        ' A 404 page ends the lookup with Yes rather than No, so an unreachable status page does
        ' not block the caller.
        If WB.DocumentTitle.Contains("404 Not Found") Then
            Timer1.Enabled = False
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        Else
            Select Case DocType
                Case 0
                    Timer1.Enabled = False
                    SetData()
                Case 1
                    Timer1.Enabled = False
                    ' An empty result ("No Records Found") also closes with Yes; only a populated
                    ' list goes on to GetData.
                    If WB.Document.Body.OuterText.Contains("No Records Found") = False Then
                        GetData()
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.Yes
                        Me.Close()
                    End If
                Case 2
                    Timer1.Enabled = False
                    LoadDetails()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Scrapes the detail page by counting TD elements in document order. The first 152 TDs are
    ''' skipped. Each later group of 15 TDs becomes one grid row: cells 1-4 go to columns 0-3, cells
    ''' 5-9 are dropped, and cells 10-15 go to columns 4-9. The scan stops at the first TD with no
    ''' inner text, then the summary is built.
    ''' </summary>
    Private Sub LoadDetails()
        Dim tdIndex As Integer = 0
        Dim ColIndex As Integer = 1
        DgvDetails.Rows.Clear()

        For Each elmnt As HtmlElement In WB.Document.All
            If UCase(elmnt.TagName.ToString).Contains("TD") Then
                If tdIndex >= 152 Then
                    If elmnt.InnerText Is Nothing Then
                        Exit For
                    Else
                        Select Case ColIndex
                            Case 1
                                DgvDetails.RowCount = DgvDetails.RowCount + 1
                                DgvDetails.Item(0, DgvDetails.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 2
                                DgvDetails.Item(1, DgvDetails.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 3
                                DgvDetails.Item(2, DgvDetails.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 4
                                DgvDetails.Item(3, DgvDetails.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 5
                                ColIndex += 1
                            Case 6
                                ColIndex += 1
                            Case 7
                                ColIndex += 1
                            Case 8
                                ColIndex += 1
                            Case 9
                                ColIndex += 1
                            Case 10
                                DgvDetails.Item(4, DgvDetails.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 11
                                DgvDetails.Item(5, DgvDetails.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 12
                                DgvDetails.Item(6, DgvDetails.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 13
                                DgvDetails.Item(7, DgvDetails.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 14
                                DgvDetails.Item(8, DgvDetails.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 15
                                DgvDetails.Item(9, DgvDetails.RowCount - 1).Value = elmnt.InnerText
                                ColIndex = 1
                        End Select
                    End If
                End If
            End If
            tdIndex = tdIndex + 1
        Next
        ' Runs after the detail rows exist, so the challan totals in CheckLatestFile see them.
        CheckLatestFile()
    End Sub

    ''' <summary>
    ''' Moves to state 1 before clicking, so the page that the submit produces is handled by
    ''' GetData.
    ''' </summary>
    Private Sub SetData()
        DocType = 1
        ConnTime = 0
        ConnSer = True
        Timer1.Enabled = True

        WB.Document.All("TAN").SetAttribute("value", txtTan.Text.Trim)
        WB.Document.All("PRN").SetAttribute("value", txtPrn.Text.Trim)
        ' Submits the form by clicking the element at position 51 of the page's element list, so
        ' that click depends on the page layout staying the same.
        WB.Document.All(51).InvokeMember("click")
    End Sub


    ''' <summary>
    ''' Scrapes the filing list. Fixed TD positions 49, 53 and 57 fill the TAN, name and address
    ''' labels. The statement fields and the 7-cell filing rows come after those and are located
    ''' through the ResponseIndex offset.
    ''' </summary>
    Private Sub GetData()
        Dim tdIndex As Integer = 0
        Dim ColIndex As Integer = 1
        Dim ResponseIndex As Integer = 0
        Dim cellText As String = ""
        DGV.Rows.Clear()
        DgvSt.Rows.Clear()
        DgvSt.RowCount = 1
        DgvInfo.Rows.Clear()
        DgvInfo.RowCount = 1
        For Each elmnt As HtmlElement In WB.Document.All
            If UCase(elmnt.TagName.ToString).Contains("TD") Then

                ' On the TD after position 57 (tdIndex 58), ResponseIndex turns from 57 into 79 -
                ' 58 = 21 and keeps that value. The statement cells are then read at 69, 73, 78,
                ' 83, 88 and 93, and the filing rows begin at 135 - 21 = 114.
                If ResponseIndex = 57 Then ResponseIndex = 79 - tdIndex

                Select Case tdIndex
                    Case 49
                        lblTan.Text = elmnt.InnerText
                    Case 53
                        lblName.Text = elmnt.InnerText
                    Case 57
                        lblAdd.Text = elmnt.InnerText
                        ResponseIndex = 57
                    Case 90 - ResponseIndex
                        DgvSt.Item(0, 0).Value = elmnt.InnerText
                    Case 94 - ResponseIndex
                        DgvSt.Item(1, 0).Value = elmnt.InnerText
                    Case 99 - ResponseIndex
                        ' Splits the text into its first four characters and the next two, joined
                        ' by a hyphen; for example "201912" becomes "2019-12".
                        DgvSt.Item(2, 0).Value = Mid(elmnt.InnerText, 1, 4) & "-" & Mid(elmnt.InnerText, 5, 2)
                    Case 104 - ResponseIndex
                        DgvSt.Item(3, 0).Value = elmnt.InnerText
                    Case 109 - ResponseIndex
                        DgvSt.Item(4, 0).Value = elmnt.InnerText
                    Case 114 - ResponseIndex
                        DgvSt.Item(5, 0).Value = elmnt.InnerText
                End Select


                ' Every TD from this position on belongs to the filing table. Cells 1-4 fill
                ' columns 0-3, cell 5 is skipped, and cells 6-7 fill columns 4-5 before the next
                ' row starts.
                If tdIndex >= 135 - ResponseIndex Then
                    If elmnt.InnerText Is Nothing Then
                        Exit For
                    Else
                        Select Case ColIndex
                            Case 1
                                DGV.RowCount = DGV.RowCount + 1
                                DGV.Item(0, DGV.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 2
                                DGV.Item(1, DGV.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 3
                                DGV.Item(2, DGV.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 4
                                DGV.Item(3, DGV.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 5
                                ColIndex += 1
                            Case 6
                                DGV.Item(4, DGV.RowCount - 1).Value = elmnt.InnerText
                                ColIndex += 1
                            Case 7
                                DGV.Item(5, DGV.RowCount - 1).Value = elmnt.InnerText
                                ColIndex = 1
                        End Select
                    End If
                End If
            End If
            tdIndex = tdIndex + 1
        Next

        ' When the second link's text reads as a number above 0, that link is followed and the
        ' detail page is scraped in state 2. Otherwise the summary is built straight away from the
        ' data already held.
        If Val(WB.Document.Links(1).OuterText) > 0 Then
            DocType = 2
            ConnTime = 0
            ConnSer = True
            Timer1.Enabled = True
            WB.Document.Links(1).InvokeMember("click")
        Else
            CheckLatestFile()
        End If
    End Sub
    
    ''' <summary>
    ''' Walks DGV in page order. Rows before the one whose PRN (column 2) matches PrnNo get image 0.
    ''' The matching row gets image 1, and its date and serial (columns 3 and 4) are recorded. Each
    ''' later "Accepted By TIN" row with a higher serial or a later date becomes LatestAccepFlg, so
    ''' the last such row wins.
    ''' </summary>
    Private Sub CheckLatestFile()

        Dim Extmt As Boolean = False
        Dim LatestFlg As Integer = -1
        Dim LatestTenderDate As DateTime = Now
        Dim LatestSerialNo As Integer = 0
        Dim RowDate As String = ""
        Dim RowTenderDate As DateTime = Now
        Dim AccpCNo As Integer = 0
        Dim LatestAccepFlg As Integer = -1
        With DGV
            For rowIn As Integer = 0 To .RowCount - 1
                If LatestFlg >= 0 Then
                    If .Item(5, rowIn).Value.ToString.Trim.ToUpper = "Accepted By TIN".ToUpper Then
                        RowDate = .Item(3, rowIn).Value.ToString
                        ' The date is rebuilt with a month name so that CDate cannot swap day and
                        ' month. For example, "05-03-2020" becomes "05/Mar/2020"; characters 3 and
                        ' 6 are not read.
                        RowTenderDate = CDate(Mid(RowDate, 1, 2) & "/" & GetMonth(Val(Mid(RowDate, 4, 2))) & "/" & Mid(RowDate, 7, 4))
                        If Val(.Item(4, rowIn).Value.ToString) > LatestSerialNo Or RowTenderDate > LatestTenderDate Then
                            LatestAccepFlg = rowIn
                            .Item(6, rowIn).Value = ImageList1.Images(0)
                        End If
                    Else
                        .Item(6, rowIn).Value = ImageList1.Images(0)
                    End If
                Else
                    If .Item(2, rowIn).Value.ToString.ToUpper = PrnNo.ToUpper.Trim Then
                        LatestFlg = rowIn
                        RowDate = .Item(3, rowIn).Value.ToString
                        LatestTenderDate = CDate(Mid(RowDate, 1, 2) & "/" & GetMonth(Val(Mid(RowDate, 4, 2))) & "/" & Mid(RowDate, 7, 4))
                        LatestSerialNo = Val(.Item(4, rowIn).Value.ToString)
                        .Item(6, rowIn).Value = ImageList1.Images(1)
                    Else
                        .Item(6, rowIn).Value = ImageList1.Images(0)
                    End If
                End If
            Next
            ' A later accepted filing marks the PRN's row red and that filing green, and clears
            ' ValidFile, so OK then returns No.
            If LatestAccepFlg >= 0 Then
                .Item(6, LatestFlg).Value = ImageList1.Images(1)
                .Item(6, LatestFlg).Style.BackColor = Color.Red
                .Item(6, LatestAccepFlg).Value = ImageList1.Images(2)
                .Item(6, LatestAccepFlg).Style.BackColor = Color.Green
                ValidFile = False
                Extmt = True
            End If

            For rowIn As Integer = 0 To .RowCount - 1

                If .Item(5, rowIn).Value.ToString.Trim.ToUpper = "Accepted By TIN".ToUpper Then
                    AccpCNo += 1
                End If
            Next
            ' The summary shows accepted filings over total rows, and the status of the last row
            ' in column 1.
            DgvInfo.Item(2, 0).Value = AccpCNo.ToString & "/" & .RowCount.ToString
            DgvInfo.Item(1, 0).Value = .Item(5, .RowCount - 1).Value
        End With

        With DgvDetails

            Dim ChalNo As Integer = 0
            Dim GrossAmt As Integer = 0
            Dim TaxAmt As Integer = 0
            Dim DedAmt As Integer = 0
            ' Counts challans whose column 7 reads "Booked", and sums the amounts with Val into
            ' Integer totals. The totals are shown as booked/total, tax/gross and deducted/gross.
            For rowIn As Integer = 0 To .RowCount - 1
                If .Item(7, rowIn).Value.ToString.Trim.ToUpper = "Booked".ToUpper Then
                    ChalNo += 1
                End If
                GrossAmt += Val(.Item(4, rowIn).Value)
                TaxAmt += Val(.Item(5, rowIn).Value)
                DedAmt += Val(.Item(6, rowIn).Value)
            Next
            DgvInfo.Item(0, 0).Value = ChalNo.ToString & "/" & .RowCount.ToString
            DgvInfo.Item(3, 0).Value = TaxAmt.ToString & "/" & GrossAmt.ToString
            DgvInfo.Item(4, 0).Value = DedAmt.ToString & "/" & GrossAmt.ToString
        End With

        ' The main panel is hidden in both branches; the only difference is that the latest-file
        ' note is shown when no newer accepted filing was found.
        If Extmt Then
            PnlMain.Dock = DockStyle.None
            PnlMain.Visible = False
        Else
            PnlMain.Dock = DockStyle.None
            PnlMain.Visible = False
            lblInfo.Text = "*Note: You are using the latest file. You can continue with the import."
        End If
    End Sub


    ''' <summary>
    ''' Maps a month number from 1 to 12 to its three-letter English abbreviation for the date
    ''' string built in CheckLatestFile.
    ''' </summary>
    Private Function GetMonth(ByVal iStr As Integer) As String
        Dim sStr As Object = ""
        Select Case iStr
            Case 1
                sStr = "Jan"
            Case 2
                sStr = "Feb"
            Case 3
                sStr = "Mar"
            Case 4
                sStr = "Apr"
            Case 5
                sStr = "May"
            Case 6
                sStr = "Jun"
            Case 7
                sStr = "Jul"
            Case 8
                sStr = "Aug"
            Case 9
                sStr = "Sep"
            Case 10
                sStr = "Oct"
            Case 11
                sStr = "Nov"
            Case 12
                sStr = "Dec"
        End Select
        Return sStr
    End Function

    Private Sub FrmTanInfo_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        LoadMainPage()
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        If ValidFile Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        Else
            Me.DialogResult = Windows.Forms.DialogResult.No
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens FrmTanChallanDetails with the same TAN and PRN, after copying the scraped challan rows
    ''' into its DgvDetails grid.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim f As New FrmTanChallanDetails
        f.TanNo = TanNo
        f.PrnNo = PrnNo
        ShowDetails(f.DgvDetails)
        f.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Copies DgvDetails cell by cell into iDgv. The row count is matched first, but the target
    ''' needs at least as many columns as the source.
    ''' </summary>
    Private Sub ShowDetails(ByRef iDgv As DataGridView)
        Dim row As Integer = 0
        Dim cols As Integer = 0
        iDgv.RowCount = DgvDetails.RowCount
        For row = 0 To DgvDetails.RowCount - 1
            For cols = 0 To DgvDetails.ColumnCount - 1
                iDgv.Item(cols, row).Value = DgvDetails.Item(cols, row).Value
            Next
        Next
    End Sub

    ''' <summary>
    ''' ConnTime is reset by each page request, so the limit of 30 ticks applies to each page wait
    ''' separately and not to the whole lookup.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If ConnTime = 30 Then
            Timer1.Enabled = False
            ConnSer = False
            CloseStatus()
        Else
            ConnTime += 1
        End If
    End Sub
End Class

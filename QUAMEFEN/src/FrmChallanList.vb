' Fetches the challans deposited under a TAN for a chosen date range and shows them in a grid that
' can be filtered by BSR code. Load fills the BSR list and the date range. Get Challans first
' obtains a captcha through FrmVerifyNsdl and frmGetCaptcha, then posts the search with the typed
' code. It parses the returned page with FrmChallanParameter.ConvertHTMLToDataList, renames the
' third table's columns and keeps it in Challans. ShowChallans filters that stored table, so
' changing the BSR code re-filters the rows without another request.
Imports System.Net
''' <summary>
''' Lists every challan the TAN deposited in the financial year, read from the OLTAS TAN-based view
''' (same request, captcha and cookies as FrmChallanParameter.GetChallan). The caller sets TanNo,
''' FinYear ("2023-24"), FormCode and BankDt (the organisation's BSR codes, column BSRCODE).
''' </summary>
Public Class FrmChallanList
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The caller must set these before the form loads. Load reads them once, for the title, the
    ''' BSR list and the dates.
    ''' </summary>
    Public TanNo As String = ""
    Public FinYear As String = ""
    Public FormCode As String = ""
    ''' <summary>
    ''' Only the first column of each row is read and blank values are skipped. With Nothing, the
    ''' list holds only "ALL".
    ''' </summary>
    Public BankDt As DataTable

    Private components As System.ComponentModel.IContainer
    Friend WithEvents PnlTop As Telerik.WinControls.UI.RadPanel
    Friend WithEvents LblBsr As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CmbBsr As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblFrom As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DtFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents LblTo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DtTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents BtnGet As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents DgvChallans As Telerik.WinControls.UI.RadGridView
    ''' <summary>
    ''' Holds the last successful result, unfiltered. It is Nothing until the first fetch, and
    ''' ShowChallans does nothing while it is Nothing.
    ''' </summary>
    Private Challans As DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PnlTop = New Telerik.WinControls.UI.RadPanel()
        Me.LblBsr = New Telerik.WinControls.UI.RadLabel()
        Me.CmbBsr = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblFrom = New Telerik.WinControls.UI.RadLabel()
        Me.DtFrom = New WinFormsStandIn.DateTimePicker()
        Me.LblTo = New Telerik.WinControls.UI.RadLabel()
        Me.DtTo = New WinFormsStandIn.DateTimePicker()
        Me.BtnGet = New Telerik.WinControls.UI.RadButton()
        Me.BtnClose = New Telerik.WinControls.UI.RadButton()
        Me.DgvChallans = New Telerik.WinControls.UI.RadGridView()
        Me.SuspendLayout()
        Me.PnlTop.Name = "PnlTop" : Me.PnlTop.Dock = DockStyle.Top : Me.PnlTop.Height = 40
        Me.LblBsr.Name = "LblBsr" : Me.LblBsr.Text = "BSR Code" : Me.LblBsr.SetBounds(8, 10, 70, 22)
        Me.CmbBsr.Name = "CmbBsr" : Me.CmbBsr.SetBounds(80, 8, 110, 22)
        Me.LblFrom.Name = "LblFrom" : Me.LblFrom.Text = "From" : Me.LblFrom.SetBounds(200, 10, 40, 22)
        Me.DtFrom.Name = "DtFrom" : Me.DtFrom.Format = DateTimePickerFormat.Custom : Me.DtFrom.CustomFormat = "dd/MM/yyyy" : Me.DtFrom.SetBounds(242, 8, 110, 22)
        Me.LblTo.Name = "LblTo" : Me.LblTo.Text = "To" : Me.LblTo.SetBounds(362, 10, 30, 22)
        Me.DtTo.Name = "DtTo" : Me.DtTo.Format = DateTimePickerFormat.Custom : Me.DtTo.CustomFormat = "dd/MM/yyyy" : Me.DtTo.SetBounds(394, 8, 110, 22)
        Me.BtnGet.Name = "BtnGet" : Me.BtnGet.Text = "Get Challans" : Me.BtnGet.SetBounds(516, 7, 110, 24)
        Me.BtnClose.Name = "BtnClose" : Me.BtnClose.Text = "Close" : Me.BtnClose.SetBounds(632, 7, 80, 24)
        Me.PnlTop.Controls.AddRange(New Control() {Me.LblBsr, Me.CmbBsr, Me.LblFrom, Me.DtFrom, Me.LblTo, Me.DtTo, Me.BtnGet, Me.BtnClose})
        Me.DgvChallans.Name = "DgvChallans" : Me.DgvChallans.Dock = DockStyle.Fill
        Me.DgvChallans.ReadOnly = True : Me.DgvChallans.AllowAddNewRow = False
        Me.Controls.Add(Me.DgvChallans)
        Me.Controls.Add(Me.PnlTop)
        Me.ClientSize = New System.Drawing.Size(900, 450)
        Me.Name = "FrmChallanList"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Challan List"
        Me.ResumeLayout(False)
    End Sub

    Private Sub FrmChallanList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Challan List - TAN " & TanNo & " / " & FinYear & " / " & FormCode
        ' "ALL" sits at index 0, which ShowChallans treats as no filter.
        CmbBsr.Items.Add("ALL")
        If BankDt IsNot Nothing Then
            For Each dr As DataRow In BankDt.Rows
                If Convert.ToString(dr(0)).Trim <> "" Then CmbBsr.Items.Add(Convert.ToString(dr(0)).Trim)
            Next
        End If
        ' If this raises SelectedIndexChanged, ShowChallans returns at once because Challans is
        ' still Nothing.
        CmbBsr.SelectedIndex = 0
        ' "2023-24" runs from 1 April 2023 to 31 March 2024; a deposit date cannot be in the future.
        Dim startYear As Integer = Val(Strings.Left(FinYear, 4))
        ' Val gives 0 for a value without a leading number, and the pickers then keep their own
        ' values. For "2023-24", Left gives "2023" and startYear is 2023.
        If startYear > 0 Then
            DtFrom.Value = New Date(startYear, 4, 1)
            DtTo.Value = If(New Date(startYear + 1, 3, 31) > Today, Today, New Date(startYear + 1, 3, 31))
        End If
    End Sub

    Private Sub BtnGet_Click(sender As Object, e As EventArgs) Handles BtnGet.Click
        Try
            ' The captcha is fetched before the search is posted. PostTanSearch sends the cookies
            ' held in FrmVerifyNsdl.strPCookies along with the code the user types.
            Dim verFrm As New FrmVerifyNsdl
            Dim thd As New frmGetCaptcha(Me.Name, "", "", 0)
            thd.PnlCaptcha.Visible = True
            thd.captchacodepath = verFrm.GetCaptcha()
            ' An empty path, or the value "4.0", is treated as a timeout. Both forms are disposed
            ' before leaving.
            If String.IsNullOrEmpty(thd.captchacodepath) OrElse thd.captchacodepath = "4.0" Then
                ShowMessage("The operation has timed out, Please try again after sometime.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                thd.Dispose() : verFrm.Dispose()
                Exit Sub
            End If
            thd.ShowDialog(Me)
            thd.Dispose() : verFrm.Dispose()
            ' The typed code is read from a shared field after the dialog closes. An empty code
            ' means nothing is posted.
            Dim captcha As String = frmGetCaptcha.captchacode
            If String.IsNullOrEmpty(captcha) Then Exit Sub
            Dim html As String = PostTanSearch(captcha)
            ' False makes the parser keep only third-table rows whose "column 2" is not null.
            Dim ds As DataSet = FrmChallanParameter.ConvertHTMLToDataList(html, False)
            If ds Is Nothing OrElse ds.Tables.Count < 3 Then
                ' A page with no challan table: NSDL did not take the captcha code typed.
                ShowMessage("Invalid captcha code, please try again.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            ElseIf ds.Tables(2).Rows.Count = 0 Then
                ShowMessage("No challan found for TAN " & TanNo & ".", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            Challans = ds.Tables(2)
            ' Columns as the page titles them (its first row): 2 BSR code, 3 deposit date, 4 challan no,
            ' 5 date of receipt, 6 major head, 7 minor head, 8 section, 9 amount.
            Dim names() As String = {"Sr No", "BSR Code", "Date of Deposit", "Challan No", "Date of Receipt", "Major Head", "Minor Head", "Section", "Amount"}
            ' Math.Min renames only the columns that exist. For example, a 7-column table gets "Sr
            ' No" through "Minor Head". Any extra columns keep their "column N" names.
            For i As Integer = 0 To Math.Min(names.Length, Challans.Columns.Count) - 1
                Challans.Columns(i).ColumnName = names(i)
            Next
            ShowChallans()
        Catch ex As Exception
            ShowMessage("Could not get the challans: " & ex.Message, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub

    ''' <summary>Posts the TAN-based view request for the chosen period and returns the page.</summary>
    Private Function PostTanSearch(captcha As String) As String
        ' Each picker supplies the day, month and four-digit year. For example, 1 April 2023 gives
        ' TAN_FROM_DT_DD=01, TAN_FROM_DT_MM=04 and TAN_FROM_DT_YY=2023.
        Dim post As String = String.Format("TAN_NO={0}&TAN_FROM_DT_DD={1:dd}&TAN_FROM_DT_MM={1:MM}&TAN_FROM_DT_YY={1:yyyy}&TAN_TO_DT_DD={2:dd}&TAN_TO_DT_MM={2:MM}&TAN_TO_DT_YY={2:yyyy}&HID_IMG_TXT={3}&HIDDEN_TAN_FROM_DT_DD=01&HIDDEN_TAN_FROM_DT_MM=04&HIDDEN_TAN_TO_DT_DD=31&HIDDEN_TAN_TO_DT_MM=03&HIDDEN_TAN_TO_DT_YY=&submit=View+Challan+details&appUser=T&appUser=T", Trim(TanNo), DtFrom.Value, DtTo.Value, captcha)
        Dim ck(,) As String = FrmVerifyNsdl.strPCookies
        ' This sets the protocol for the whole process, not just this request.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim req As HttpWebRequest = WebRequest.Create(FrmVerifyNsdl.OltasUrl & "TanSearch")
        req.Method = "POST"
        req.ContentType = "application/x-www-form-urlencoded"
        ' The cookie values come from the second column of the first four rows of strPCookies, so
        ' that array needs at least four rows.
        req.Headers.Add(String.Format("Cookie: captch = {0}; JSESSIONID = {1}; TRACKIT = {2}; tin.tin_cookie = {3}", ck(0, 1), ck(1, 1), ck(2, 1), ck(3, 1)))
        req.Referer = FrmVerifyNsdl.OltasUrl & "TanSearch?firstTime=yes&submit=+++++TAN+Based+View++++++"
        Using stream = req.GetRequestStream()
            Dim bytes = System.Text.Encoding.UTF8.GetBytes(post)
            stream.Write(bytes, 0, bytes.Length)
        End Using
        ' The whole page is returned as one string for the table parser.
        Using resp = req.GetResponse(), sr As New IO.StreamReader(resp.GetResponseStream())
            Return sr.ReadToEnd()
        End Using
    End Function

    Private Sub ShowChallans()
        If Challans Is Nothing Then Exit Sub
        Dim view As New DataView(Challans)
        If CmbBsr.SelectedIndex > 0 AndAlso Challans.Columns.Contains("BSR Code") Then
            ' Doubling a single quote keeps a quote in the selected text from breaking the filter
            ' expression.
            view.RowFilter = "[BSR Code] = '" & Replace(CmbBsr.Text, "'", "''") & "'"
        End If
        ' ToTable copies the filtered rows into a new table. Challans stays complete for later
        ' selections.
        DgvChallans.DataSource = view.ToTable()
    End Sub

    ''' <summary>
    ''' Changing the BSR code re-filters the stored rows without sending a new request.
    ''' </summary>
    Private Sub CmbBsr_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CmbBsr.SelectedIndexChanged
        ShowChallans()
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
End Class

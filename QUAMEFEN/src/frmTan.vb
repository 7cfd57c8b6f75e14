' Looks up an organization's TAN details through a web search form run inside an embedded browser,
' then copies the result onto frmOrganizationInfo. Loading the form fills the deductor-category
' and state lists and opens the page. The first completed page shows its captcha, and DocType
' moves from 0 to 1. The submit button checks the inputs, setTanData copies them and the captcha
' into the page's fields and clicks search, and GetTan scrapes the next completed page. Option
' Compare Text makes the = and Select Case string tests in this file ignore case.
Option Compare Text
Imports System.IO
Imports GenricClass
Imports DataAccessLayer

Public Class frmTan

    ''' <summary>
    ''' Tells DocumentCompleted which page has loaded: -1 before load, 0 while the search page is
    ''' loading, and 1 once its captcha has been shown, so later completions are scraped as results.
    ''' </summary>
    Dim DocType As Integer = -1
    Dim tblcategory As New DataTable
    Dim tblstate As New DataTable
    ''' <summary>
    ''' Scratch row reused by AddCatogry; each call replaces it with a new row of tblcategory.
    ''' </summary>
    Dim tblrow As DataRow
    Dim StateData As New State
    Dim objTans As New ClsDLOrganization(My.Settings.gCurrentOrgID, False)


    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim extendedStyle As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        ' Adding WS_EX_COMPOSITED to the window's extended style makes Windows paint the form and
        ' its children double-buffered, which cuts flicker while the browser and progress bar
        ' redraw.
        extendedStyle = extendedStyle Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, extendedStyle)
    End Sub

    Private Sub frmTan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ChangeBackGroundImage(Me)

        CreateComboCategory()
        cmbstate.Items.Clear()


        StateData.FillState(cmbstate)

        ' Set before navigating so that the first DocumentCompleted is treated as the search page
        ' and shows the captcha.
        DocType = 0
        btnsubmit.Enabled = False

        If IsConnectionAvailable() = True Then
            WB.Navigate("https://incometaxindiaefiling.gov.in/e-Filing/Services/KnowYourTanLink.html")
            StartProgress()
        Else
            ShowMessage("Internet connection is required to open the Site", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    Private Sub CreateComboCategory()


        ' Ids are strings holding comma-joined groups, so one combo entry covers several ids. "0"
        ' pairs with the "Select" prompt that btnsubmit_Click rejects, and setTanData writes the
        ' selected value straight into the page's category field.
        tblcategory.Columns.Add("Categoryid", GetType(System.String))
        tblcategory.Columns.Add("CategoryName", GetType(System.String))
        AddCatogry("0", "Select")
        AddCatogry("1,2", "Central/State Government/Statutory/ Autonomous Bodies/Local Authorities")
        AddCatogry("3,4,7,8", "Company/Branch of Company/Firms/AOP/AOP(Trust)/BOI/Artificial Juridiacal Person")
        AddCatogry("5,6", "Individual/Hindu Undivided Family(Karta)/Branch of Individual Business(sole proprietorship concern)/HUF(Karta)")

        cmbdedoctor.DataSource = tblcategory

        cmbdedoctor.DisplayMember = "CategoryName"
        cmbdedoctor.ValueMember = "Categoryid"

    End Sub

    ''' <summary>
    ''' Maps a single category id to the grouped id used as a value in cmbdedoctor. For example, "7"
    ''' gives "3,4,7,8" and "5" gives "5,6". Anything not listed, including an empty string, gives
    ''' "0".
    ''' </summary>
    Private Function SetCategoryId(ByVal sIndex As String) As String
        SetCategoryId = "0"
        Select Case sIndex
            Case Is = "1", "2"
                SetCategoryId = "1,2"
            Case Is = "3", "4", "7", "8"
                SetCategoryId = "3,4,7,8"
            Case Is = "5", "6"
                SetCategoryId = "5,6"
            Case Else
                SetCategoryId = "0"
        End Select
    End Function
    Private Sub AddCatogry(ByVal id As String, ByVal value As String)

        tblrow = tblcategory.NewRow
        tblrow("Categoryid") = id
        tblrow("CategoryName") = value
        tblcategory.Rows.Add(tblrow)

    End Sub

    Private Sub WB_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WB.DocumentCompleted
        Try

            ' Case 0 handles the first load of the search page and flips DocType, so every later
            ' completion, including the one after submit, goes to GetTan. Any other value, such as
            ' the initial -1, does nothing.
            Select Case DocType
                Case 0
                    DocType = 1
                    LoadImgData()
                Case 1
                    GetTan()

            End Select

        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True if any TH cell reads "No record found" (case-insensitive under Option Compare
    ''' Text) or any TD cell contains "TAN does not exist." (case-sensitive). TagName is tested with
    ''' Contains, so any tag whose name includes TH or TD is checked. If the scan throws, the value
    ''' set so far is returned.
    ''' </summary>
    Private Function ChkNoRecord() As Boolean
        Try
            ChkNoRecord = False
            For Each element As HtmlElement In WB.Document.All
                If UCase(element.TagName.ToString).Contains("TH") Then
                    If element.InnerText = "No record found" Then
                        ChkNoRecord = True
                        Exit For
                    End If
                End If
            Next

            For Each element As HtmlElement In WB.Document.All
                If UCase(element.TagName.ToString).Contains("TD") Then
                    If element.InnerText.Contains("TAN does not exist.") Then
                        ChkNoRecord = True
                        Exit For
                    End If
                End If
            Next

            Return ChkNoRecord
        Catch ex As Exception

        End Try
    End Function

    Private Sub GetTan()
        Dim Count As Integer = 0
        Dim STAN As String = ""
        Dim SName As String = ""
        Dim SPan As String = ""
        Dim SAdd As String = ""
        Dim Str As String

        Try
            ' The page's actionErrors element carries the search error. Uppercasing both sides
            ' makes the match ignore case, and on a match the form closes without touching
            ' frmOrganizationInfo.
            If Not IsNothing(WB.Document.All("actionErrors")) Then
                If WB.Document.All("actionErrors").InnerText.ToString.Trim.ToUpper = "No records found.".ToUpper Then
                    ShowMessage("No record found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If
            End If

            ' Walks the TD cells in document order and takes values from cells whose text begins
            ' with a label. For "TAN ABC", the label is removed and the rest trimmed, leaving
            ' "ABC". The loop stops at the first cell starting with "PAN", so TAN, name and
            ' address are read only from cells before it. A later match of the same label
            ' overwrites an earlier one.
            For Each element As HtmlElement In WB.Document.All
                If UCase(element.TagName.ToString).Contains("TD") Then
                    If element.InnerText Is Nothing Then
                        Count += 1
                    Else
                        If element.InnerText.StartsWith("TAN") Then
                            STAN = Trim(element.InnerText.Replace("TAN", ""))
                        End If
                        If element.InnerText.StartsWith("Name") Then
                            SName = Trim(element.InnerText.Replace("Name", ""))
                        End If

                        If element.InnerText.Contains("Address") Then
                            Dim str1 As String = element.InnerText.ToString
                            ' Line breaks are removed before the prefix test, so an address split
                            ' over several lines becomes one string.
                            str1 = str1.Replace(vbNewLine, "")
                            If str1.StartsWith("Address") Then
                                SAdd = str1.Replace("Address", "").Trim
                            End If
                        End If
                        If element.InnerText.StartsWith("PAN") Then
                            SPan = Trim(element.InnerText.Replace("PAN", ""))
                            Exit For
                        End If
                        Count += 1
                    End If
                End If
            Next

            StopProgress()
            ' Checked after the scrape; on a no-record page nothing is copied to
            ' frmOrganizationInfo.
            If ChkNoRecord() Then
                ShowMessage("No record found", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                Me.Close()
                Me.Dispose()
                Exit Sub
            End If
            Str = "Valid TAN No." + vbNewLine + vbNewLine + "TAN:- " + STAN + vbNewLine + "Name of TAN:- " + SName + vbNewLine + "Pan of TAN:- " + SPan + vbNewLine + "Address:- " + SAdd
            ShowMessage(Str, MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            ' Name and TAN are always written, even when empty. PAN is written only when one was
            ' found, so an existing PAN is kept otherwise.
            frmOrganizationInfo.txtOrgName.Text = SName
            frmOrganizationInfo.txtTAN.Text = STAN.ToString.Trim

            If Not SPan.ToString.Trim = "" Then frmOrganizationInfo.txtPAN.Text = SPan.ToString.Trim

            Me.Close()
            Me.Dispose()

        Catch ex As Exception

            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the captcha picture and deletes the Temp folder under the startup folder with all its
    ''' contents; any error, such as a locked file, is ignored.
    ''' </summary>
    Private Sub DeleteCaptcha()
        Try
            Dim Img As Image
            Img = PictureBox1.Image
            PictureBox1.Image = Nothing
            If Directory.Exists(Application.StartupPath & "\Temp") Then Directory.Delete(Application.StartupPath & "\Temp", True)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub StopProgress()
        pg1.Visible = False
        Timer2.Enabled = False
        plswait.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the progress bar and wait label and starts Timer2. DoEvents and Refresh let them paint
    ''' at once rather than after the current handler returns.
    ''' </summary>
    Private Sub StartProgress()

        pg1.Visible = True

        pg1.Maximum = 100
        pg1.Minimum = 0
        pg1.Value = 0

        Timer2.Enabled = True
        plswait.Visible = True
        Try
            Timer2.Start()
        Catch ex As Exception
            getErrorMsg()
        End Try
        Application.DoEvents()
        Me.Refresh()

        Timer2.Enabled = True


    End Sub

    Private Sub btnsubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsubmit.Click
        If cmbdedoctor.Text = "Select" Then
            ShowMessage("Please select category of deductor ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            cmbdedoctor.Focus()
            Exit Sub
        End If
        If cmbstate.Text = "" Then
            ShowMessage("Please select state ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            cmbstate.Focus()
            Exit Sub
        End If

        ' txtname holds either the name or the TAN, depending on the radio button, so only the
        ' message differs.
        If rdname.Checked = True Then
            If txtname.Text = "" Then
                ShowMessage("Please enter name", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                txtname.Focus()
                Exit Sub
            End If
        Else
            If txtname.Text = "" Then
                ShowMessage("Please enter TAN", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                txtname.Focus()
                Exit Sub
            End If
        End If


        If txtcaptcha.Text = "" Then
            ShowMessage("Please enter captcha code", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            txtcaptcha.Focus()
            Exit Sub
        End If
        setTanData()
    End Sub

    Private Sub setTanData()
        Try
            StartProgress()

            ' Clicking the page's own radio button first lets its script switch the form to the
            ' matching search mode before the values are set.
            If rdname.Checked = True Then
                WB.Document.All("searchOptionname").InvokeMember("click")
            ElseIf rdtan.Checked = True Then
                WB.Document.All("searchOptiontan").InvokeMember("click")
            End If

            ' The page expects a two-digit state code, so a one-digit index is padded: "7" becomes
            ' "07", while "12" is kept.
            Dim i As String = StateData.GetStateIndex(cmbstate, cmbstate.Text)

            If Len(i) = 1 Then
                i = "0" & i
            End If

            WB.Document.All("KnowYourTan_searchCriteria_category").SetAttribute("value", cmbdedoctor.SelectedValue)
            WB.Document.All("KnowYourTan_searchCriteria_state").SetAttribute("value", i)

            If rdtan.Checked = True Then
                WB.Document.All("searchOptiontan").SetAttribute("value", "tan")
                ' RaiseEvent fires the page's script handlers, which SetAttribute alone does not
                ' trigger, so the page sees the new option and text.
                WB.Document.All("searchOptiontan").RaiseEvent("onclick")
                WB.Document.All("KnowYourTan_searchCriteria_tan").SetAttribute("value", txtname.Text)
                WB.Document.All("KnowYourTan_searchCriteria_tan").RaiseEvent("onchange")
            Else
                WB.Document.All("searchOptionname").SetAttribute("value", "name")
                WB.Document.All("searchOptionname").RaiseEvent("onclick")
                WB.Document.All("KnowYourTan_searchCriteria_name").SetAttribute("value", txtname.Text)
                WB.Document.All("KnowYourTan_searchCriteria_name").RaiseEvent("onchange")
            End If

            WB.Document.All("KnowYourTan_captchaCode").SetAttribute("value", txtcaptcha.Text)

            ' Submitting navigates the browser. With DocType at 1, the resulting DocumentCompleted
            ' is handled by GetTan.
            WB.Document.All("KnowYourTan_search").InvokeMember("click")
            DocType = 1

        Catch ex As Exception
            getErrorMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Handles both radio buttons. Switching to TAN search clears the text and forces uppercase,
    ''' while switching back to name search keeps the current text.
    ''' </summary>
    Private Sub rdname_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdname.CheckedChanged, rdtan.CheckedChanged
        If rdname.Checked Then
            lblname.Text = "Name"
            txtname.CharacterCasing = CharacterCasing.Normal
            Me.Text = "Search Tan no. Organization Name wise"
        Else
            lblname.Text = "TAN"
            txtname.Text = ""
            Me.Text = "Search Organization Name Tan no. wise"
            txtname.CharacterCasing = CharacterCasing.Upper
        End If
    End Sub

    Private Sub btncancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancel.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Steps by 2 from 0, so after 50 ticks the bar reaches exactly 100 and the next tick wraps
        ' it to 0. This relies on the maximum being a multiple of the step.
        If pg1.Value = pg1.Maximum Then
            pg1.Value = 0
        Else
            pg1.Value += 2
        End If
    End Sub

    Private Sub frmTan_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If rdname.Checked Then txtname.Text = frmOrganizationInfo.txtOrgName.Text

        ' GetStateIndex returns -1 when the organization form's state is not found, and then the
        ' first state is selected. Otherwise the index is reused for cmbstate, so it points to the
        ' same state only if both lists share one order.
        Dim i As Integer = StateData.GetStateIndex(frmOrganizationInfo.cmbState, frmOrganizationInfo.cmbState.Text)
        If i = -1 Then
            cmbstate.SelectedIndex = 0
        Else
            cmbstate.SelectedIndex = i
        End If
    End Sub
    ''' <summary>Shows the search page's captcha picture for the user to type.</summary>
    Private Sub LoadImgData()
        ' The captcha is taken from the loaded page's document. Hiding the progress here ends the
        ' wait started in frmTan_Load.
        PictureBox1.Image = GetCaptchaImage(WB.Document)
        StopProgress()
    End Sub

End Class
